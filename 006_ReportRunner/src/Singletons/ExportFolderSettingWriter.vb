' Call proxy: writes a value of the program's registry settings for the export window (the previous output folders).
Namespace Global.Singletons
    Friend NotInheritable Class ExportFolderSettingWriter
        Public Shared Sub Invoke(key As String, value As String, flush As Boolean)
            Interaction.SaveSetting(Application.ProductName, "ExportOptions", key, value)
        End Sub
    End Class
End Namespace
