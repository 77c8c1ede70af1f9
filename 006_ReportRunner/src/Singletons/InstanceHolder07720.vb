' Call proxy: reads the check-in answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder07720
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.CheckInWithLicensingServer
        End Function
    End Class
End Namespace
