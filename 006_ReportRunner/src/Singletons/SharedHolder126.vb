' Call proxy: reads the account of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder126
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.Account_ID
        End Function
    End Class
End Namespace
