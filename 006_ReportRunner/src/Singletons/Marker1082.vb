' Call proxy: reads the expiration date (text) of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class Marker1082
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.ExpirationDate
        End Function
    End Class
End Namespace
