' Call proxy: reads the batch answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder137
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.BatchActivated
        End Function
    End Class
End Namespace
