' Two button handlers renew the stored OAuth tokens for one selected profile. Each validates the
' inputs, clears the list view, shows a wait form and turns the checked radio button into a
' suffix. That suffix builds four token file paths under the root folder, which
' AppFunctions.LoadTokens takes with the trimmed access token text. The handler then awaits an
' expiry check on the result: the OneDrive variant for Authenticate and the Graph variant for
' Refresh. Success reloads the file, failure is listed and shown in a modal message, and the token
' object is disposed last.
Imports Chilkat
Imports Newtonsoft.Json
Imports System.Net.Http


Partial Public Class frmDebugTokens
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The handler is Async Sub so the awaited token check keeps the UI thread responsive, with the
    ''' wait form hidden right after the await.
    ''' </summary>
    Private Async Sub ButtonAuthenticate_Click(sender As Object, e As EventArgs) Handles ButtonAuthenticate.Click
        If Not Me.Method_CheckInputs() Then Exit Sub

        ' The list is cleared before the first progress line is added, so only this run's messages
        ' remain.
        Me.ButtonClear_Click(Me, Nothing)
        AppGUIDev.ShowWaitForm(Me)
        AppGUIDev.AddTextLV(Me, "Re-authenticating token...")
        Dim tokenAdd As String = ""

        ' Each If is tested in turn, so if more than one were checked the last match wins (T over
        ' DEV over U over P), and with none checked the suffix stays empty.
        If Me.RadioButtonPersonal.Checked Then
            tokenAdd = "P"
        End If
        If Me.RadioButtonUpdate.Checked Then
            tokenAdd = "U"
        End If
        If Me.RadioButtonDev.Checked Then
            tokenAdd = "DEV"
        End If
        If Me.RadioButtonTest.Checked Then
            tokenAdd = "T"
        End If

        AppBasic.LogFile(Me.strLogFileName, "Authenticate_Click, re-authentication of the token started.")

        ' The same suffix and "ApplicationData" argument feed all four paths, so the access,
        ' refresh, client id and expiry files come from one profile.
        Dim v_Tokens As kkClassTokens = AppFunctions.LoadTokens(AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "access_token", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "refresh_token", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "client_id", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "expires_in", "ApplicationData"), Trim(Me.TextBoxAccessToken.Text), tokenAdd)
        Dim b_Success As Boolean = Await v_Tokens.Method_MicrosoftOneDrive_IsAccessTokenExpired()
        Dim b_Hidden As Boolean = AppGUIDev.HideWaitForm(Me)
        ' The numeric code is reported only when it is nonzero, while the error text below is
        ' reported on every failure.
        If b_Success = False Then
            If Not v_Tokens._LastErrorCode = 0 Then
                AppBasic.LogFile(Me.strLogFileName, AppBasic.AddWord("Authenticate_Click, Mcirosoft refresh error, code = ", v_Tokens._LastErrorCode))
                AppGUIDev.AddTextLV(Me, AppBasic.AddWord("Mcirosoft refresh error, code = ", v_Tokens._LastErrorCode))
            End If
        End If
        If b_Success = False Then
            AppBasic.LogFile(Me.strLogFileName, AppBasic.AddWord("Authenticate_Click, Microsoft refresh error, text = ", v_Tokens._LastError))
            AppGUIDev.AddTextLV(Me, AppBasic.AddWord("Microsoft refresh error, text = ", v_Tokens._LastError))
            ' This brings the form back to the front after the wait form closes, so the modal
            ' message appears over it.
            Me.Activate()
            Dim dr As DialogResult = AppBasic.Show_Message_Needs_OK("Error on re-athentication, see log for details.")
        Else
            AppBasic.LogFile(Me.strLogFileName, "Authenticate_Click, New token received.")
            Method_ReloadFile()
            AppGUIDev.AddTextLV(Me, "Re-Powered driver complete.")
        End If

        AppGUIDev.ListView_EnsureVisible(Me.listView_Main, Me.listView_Main.Items.Count)
        AppGUIDev.ListView_AutoSize(Me.listView_Main)

        ' Disposal runs after both outcomes, and if it throws, the object's nonzero error code is
        ' reported instead of the exception escaping the event handler.
        Try
            If Not IsNothing(v_Tokens) Then
                AppBasic.DisposeOfThisObject(v_Tokens)
                v_Tokens = Nothing
            End If
        Catch ex As Exception
            If Not IsNothing(v_Tokens) Then
                If Not v_Tokens._LastErrorCode = 0 Then
                    AppBasic.LogFile(Me.strLogFileName, AppBasic.AddWord("Microsoft dispose error, code = ", v_Tokens._LastErrorCode))
                    AppGUIDev.AddTextLV(Me, AppBasic.AddWord("Microsoft dispose error, code = ", v_Tokens._LastErrorCode))
                End If
            End If
        End Try
    End Sub


    Private Async Sub ButtonRefresh_Click(sender As Object, e As EventArgs) Handles ButtonRefresh.Click
        If Not Me.Method_CheckInputs() Then Exit Sub

        Me.ButtonClear_Click(Me, Nothing)
        AppGUIDev.ShowWaitForm(Me)
        AppGUIDev.AddTextLV(Me, "Refreshing token...")

        Dim tokenAdd As String = ""

        If Me.RadioButtonPersonal.Checked Then
            tokenAdd = "P"
        End If
        If Me.RadioButtonUpdate.Checked Then
            tokenAdd = "U"
        End If
        If Me.RadioButtonDev.Checked Then
            tokenAdd = "DEV"
        End If
        If Me.RadioButtonTest.Checked Then
            tokenAdd = "T"
        End If

        Dim v_Tokens As kkClassTokens = AppFunctions.LoadTokens(AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "access_token", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "refresh_token", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "client_id", "ApplicationData"), AppFunctions.GetTokenFilePath(Me.TextBoxRootFolder.Text, tokenAdd, "expires_in", "ApplicationData"), Trim(Me.TextBoxAccessToken.Text), tokenAdd)
        ' Unlike Authenticate, this uses the Graph expiry check, writes nothing to the log file
        ' and lists the object's last value on success.
        Dim b_Success As Boolean = Await v_Tokens.Method_MicrosoftGraph_IsAccessTokenExpired()

        AppGUIDev.HideWaitForm(Me)
        If Not b_Success Then
            AppGUIDev.AddTextLV(Me, AppBasic.AddWord("Error on re-athentication, code = ", v_Tokens._LastError))
            Me.Activate()
            Dim dr As DialogResult = AppBasic.Show_Message_Needs_OK("Error on re-athentication, see log for details.")
        Else
            Method_ReloadFile()
            AppGUIDev.AddTextLV(Me, AppBasic.AddWord("Re-Powered driver complete, result = ", v_Tokens._LastValue))
        End If

        AppGUIDev.ListView_EnsureVisible(Me.listView_Main, Me.listView_Main.Items.Count)
        AppGUIDev.ListView_AutoSize(Me.listView_Main)

        ' Any disposal exception is swallowed silently here.
        Try
            If Not IsNothing(v_Tokens) Then
                AppBasic.DisposeOfThisObject(v_Tokens)
                v_Tokens = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub


End Class
