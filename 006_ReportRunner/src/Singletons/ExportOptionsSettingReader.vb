' Call proxy: reads a value of the program's registry settings for the export window (the previous output folders).
Namespace Global.Singletons
    Friend NotInheritable Class ExportOptionsSettingReader
        Public Shared Function Invoke(key As String, useDefault As Boolean) As String
            Return Interaction.GetSetting(Application.ProductName, "ExportOptions", key, "")
        End Function
    End Class
End Namespace
