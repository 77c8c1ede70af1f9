' Call proxy: writes a value to an INI file (the project's own writer, IniFileAccess.WriteValue).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0834
        Public Shared Sub Invoke(fileName As String, section As String, key As String, value As String)
            Global.Report_Runner.IniFileAccess.WriteValue(fileName, section, key, value)
        End Sub
    End Class
End Namespace
