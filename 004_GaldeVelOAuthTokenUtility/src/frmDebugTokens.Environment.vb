Imports System.IO
Imports Newtonsoft.Json.Linq

''' <summary>
''' The members that the Authenticate and Refresh handlers (frmDebugTokens.TokenRenewal.vb) call on the window: the input
''' check, clearing the message list and showing the token file after a new token.
''' </summary>
Partial Public Class frmDebugTokens

    ''' <summary>
    ''' A root folder that is given must exist; a blank one means the user's ApplicationData folder.
    ''' </summary>
    Private Function Method_CheckInputs() As Boolean
        If Me.TextBoxRootFolder.Text.Trim() <> "" AndAlso Not Directory.Exists(Me.TextBoxRootFolder.Text.Trim()) Then
            Me.ShowError()
            Me.LabelPleaseWait.Text = "The root folder does not exist."
            Return False
        End If
        Return True
    End Function

    Private Sub ButtonClear_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.listView_Main.Items.Clear()
    End Sub

    ''' <summary>
    ''' Shows the access token of the chosen environment's token file and when it ends.
    ''' </summary>
    Private Sub Method_ReloadFile()
        Dim tokenAdd As String = If(Me.RadioButtonTest.Checked, "T", If(Me.RadioButtonDev.Checked, "DEV", If(Me.RadioButtonUpdate.Checked, "U", If(Me.RadioButtonPersonal.Checked, "P", ""))))
        Dim strTokenFile As String = AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "access_token", "ApplicationData")
        Dim kkToken As JObject = JObject.Parse(File.ReadAllText(strTokenFile))
        Me.TextBoxAccessToken.Text = kkToken.Value(Of String)("access_token")
        AppGUIDev.AddTextLV(Me, String.Concat("Token file ", strTokenFile, ", expires on ", kkToken.Value(Of String)("expires_on")))
        Me.ShowSuccess()
    End Sub

End Class
