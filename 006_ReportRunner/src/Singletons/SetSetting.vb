' SetSetting(section, key, value): keeps a setting of the program where jnSettings_Read reads it back (the program's
' settings under "Report Runner"). The text editor's SetSetting(slider, scheme) is its own (frmTextEditor.Members.vb).
Partial Module jnFunctions
    Friend Sub SetSetting(strSection As String, strKey As String, strValue As String)
        Interaction.SaveSetting("Report Runner", strSection, strKey, strValue)
    End Sub
End Module
