' Call proxy: reads a value of an INI file (the project's own reader, IniFileAccess.ReadValue).
Namespace Global.Singletons
    Public NotInheritable Class IniReader
        Public Shared Function Invoke(fileName As String, section As String, key As String, defaultValue As String) As String
            Return Global.Report_Runner.IniFileAccess.ReadValue(fileName, section, key, defaultValue)
        End Function
    End Class
End Namespace
