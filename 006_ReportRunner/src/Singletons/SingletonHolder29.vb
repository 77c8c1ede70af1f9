' Call proxy: reads the short (customer) name of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder29
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.ShortName
        End Function
    End Class
End Namespace
