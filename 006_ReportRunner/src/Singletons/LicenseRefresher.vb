' Call proxy: forwards to jnClassKKLicensingManager2030.LoadLicenseSettingsFromFile.
Namespace Global.Singletons
    Public NotInheritable Class LicenseRefresher
        Public Shared Sub Apply(manager As Global.Report_Runner.jnClassKKLicensingManager2030)
            ' The load runs on the manager passed in, and nothing is returned to the caller.
            manager.LoadLicenseSettingsFromFile()
        End Sub
    End Class
End Namespace
