' Call proxy: reads a text file into a list for the SmartHTML table (jnFunctions.jnLoadArrayPassedFromTextFileForSmartHTML).
Namespace Global.Singletons
    Friend NotInheritable Class DefaultHolder091
        Public Shared Function Invoke(fileName As String, ByRef lines As ArrayList, columnsToAdd As Integer) As Boolean
            Return Global.Report_Runner.jnFunctions.jnLoadArrayPassedFromTextFileForSmartHTML(fileName, lines, columnsToAdd)
        End Function
    End Class
End Namespace
