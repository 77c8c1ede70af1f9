' Call proxy: reads the infinity answer of a licensing server response.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0257
        Public Shared Function Apply(response As Global.Report_Runner.jnClassKKLicensingManager2030.RRLicensingResponse) As String
            Return response.InfinityActivated
        End Function
    End Class
End Namespace
