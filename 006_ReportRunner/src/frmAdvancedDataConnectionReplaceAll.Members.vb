' The members the data-connection replace dialog calls: its values are kept in the user's settings store (VB's
' SaveSetting/GetSetting; an unset value reads "0", which the dialog shows as empty), and the ODBC data source names of
' a registry key fill the DSN list.
Partial Public Class frmAdvancedDataConnectionReplaceAll

    Private Shared Sub SaveRegSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        SaveSetting(My.Application.Info.AssemblyName, strSection, strKey, If(strValue, ""))
    End Sub

    Private Shared Function GetRegSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return GetSetting(My.Application.Info.AssemblyName, strSection, strKey, "0")
    End Function

    ''' <summary>Adds the value names of the key (the data source names) to the list; a missing key adds none.</summary>
    Private Shared Sub FillComboFromRegistry(ByVal oCombo As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal oKey As Microsoft.Win32.RegistryKey)
        If oKey Is Nothing Then Return
        For Each strName As String In oKey.GetValueNames()
            If Not oCombo.Items.Contains(strName) Then oCombo.Items.Add(strName)
        Next
    End Sub

End Class
