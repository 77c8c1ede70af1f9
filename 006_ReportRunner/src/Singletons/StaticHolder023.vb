' Call proxy: reads a report's Database.
Namespace Global.Singletons
    Public NotInheritable Class StaticHolder023
        Public Shared Function GetDatabase(report As Object) As Object
            Return report.Database
        End Function
    End Class
End Namespace
