' Call proxy: shows an error box: title, message and a suggestion, as the Options window's gSub_Display_Error_Message.
Namespace Global.Singletons
    Public NotInheritable Class ErrorBoxDisplay
        Public Shared Sub Execute(title As String, message As String, suggestion As String)
            System.Windows.Forms.MessageBox.Show(message & vbCrLf & vbCrLf & suggestion, title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Sub
    End Class
End Namespace
