' Call proxy: forwards to jnClassKKLicensingManager2030.CheckLicensingOnServer_AndLoad_oRRLicensingResponse (the licence check-in on the licensing server).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel742
        Public Shared Sub Apply(manager As Global.Report_Runner.jnClassKKLicensingManager2030)
            manager.CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
        End Sub
    End Class
End Namespace
