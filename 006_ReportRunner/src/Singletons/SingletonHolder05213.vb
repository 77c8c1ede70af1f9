' Call proxy: creates a jnClassKKLicensingManager2030.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder05213
        Public Shared Function Invoke() As Global.Report_Runner.jnClassKKLicensingManager2030
            ' Each call builds a separate manager, so state loaded into one is not seen through
            ' another.
            Return New Global.Report_Runner.jnClassKKLicensingManager2030()
        End Function
    End Class
End Namespace
