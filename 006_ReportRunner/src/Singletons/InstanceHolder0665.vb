' Call proxy: reads the edition of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0665
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.BatchEdition
        End Function
    End Class
End Namespace
