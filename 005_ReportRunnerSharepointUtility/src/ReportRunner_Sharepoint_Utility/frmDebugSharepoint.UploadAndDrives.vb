' Uploads a chosen local file to a SharePoint site and lists the site's drives, writing progress
' and errors into a debug text box. Each step reports through ShowDebugInfo, and most paths then
' scroll that box to its end so the newest line is visible. UploadFile checks the local path,
' saves the site URL, uploads through the shared token object, and afterwards stores the file,
' folder, file name, list id and drive id as last-used settings. Drive listing needs the form's
' bIsConnected flag and prints the comma-separated entries the helper puts into an ArrayList.
Imports Newtonsoft.Json
Imports ReportRunner_Sharepoint_Utility.clsCredentials.clsMicrosoftGraphAPI

Namespace ReportRunner_Sharepoint_Utility
Partial Public Class frmDebugSharepoint
    Inherits Form

    ''' <summary>
    ''' Both guards below exit before any setting is saved or any upload is attempted.
    ''' </summary>
    Private Sub UploadFile()
        If Trim(TextBoxLocalFile.Text) = "" Then
            ShowDebugInfo(Resources.MSG_TITLE_YOU_MUST_SET_SHAREPOINT_URL_IN_SETTINGS)
            Call frmFocus(Me)
            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        ' The path is trimmed here as in every later use, so surrounding spaces in the text box
        ' are ignored.
        If Not fileExists(Trim(TextBoxLocalFile.Text)) Then
            ShowDebugInfo(Resources.MSG_TITLE_FILE_DOES_NOT_EXIST)
            Call frmFocus(Me)
            TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
            TextBoxDebug.ScrollToCaret()
            Exit Sub
        End If

        ' An empty message adds a blank line that separates this upload from earlier log output.
        ShowDebugInfo("")
        ShowDebugInfo(Resources.MSG_TITLE_UPLOADING_FILE & ": " & Trim(TextBoxLocalFile.Text))
        Try

            Dim bResultCode As Boolean
            Dim objCollection As ArrayList
            Dim iResultCode As Integer

            ' The site URL is saved before the upload, so it is kept even when the upload throws
            ' and the Catch skips the later saves.
            bResultCode = SaveLastSelectedSharepointURLSetting(objKKClassMSALTokenSharepoint, Trim(TextBoxSharePointSite.Text))
            objCollection = New ArrayList
            iResultCode = SaveFileToSharePoint(objKKClassMSALTokenSharepoint, Trim(TextBoxSharePointSite.Text), objCollection, False)
            ' A failed upload (-1) on a connected session is reported by the Catch, as an exception is.
            If iResultCode = -1 AndAlso IsConnectedToSharepoint(objKKClassMSALTokenSharepoint) <> 0 Then Throw New Exception(ErrToString(objKKClassMSALTokenSharepoint))

            ' These settings are saved only when the upload call returns without that failure; an
            ' exception skips to the Catch and leaves them unchanged.
            Call SaveLastSelectedLocalFileSetting(objKKClassMSALTokenSharepoint, Trim(TextBoxLocalFile.Text))
            Call SaveLastSelectedFolderSetting(objKKClassMSALTokenSharepoint, Trim(TextBoxSharePointFolder.Text))
            ' The stored file name comes from the local path, not from a separate field.
            Call SaveLastSelectedFileNameSetting(objKKClassMSALTokenSharepoint, getFileName(Trim(TextBoxLocalFile.Text)))

            ' Blank or whitespace-only ids are stored as an empty string, so a saved id never
            ' consists of spaces alone.
            If Not Trim(TextBoxListId.Text) = "" Then
                Call SaveLastSelectedListIdSetting(objKKClassMSALTokenSharepoint, Trim(TextBoxListId.Text))
            Else
                Call SaveLastSelectedListIdSetting(objKKClassMSALTokenSharepoint, "")
            End If

            If Not Trim(TextBoxDriveId.Text) = "" Then
                Call SaveLastSelectedDriveIdSetting(objKKClassMSALTokenSharepoint, Trim(TextBoxDriveId.Text))
            Else
                Call SaveLastSelectedDriveIdSetting(objKKClassMSALTokenSharepoint, "")
            End If

            ' The connection is checked again after the upload: 0 means not connected and shows
            ' that message instead. Otherwise the token object's ErrToString text is appended to
            ' the uploaded message.
            If IsConnectedToSharepoint(objKKClassMSALTokenSharepoint) = 0 Then
                ShowDebugInfo(Resources.MSG_TITLE_NOT_CONNECTED_TO_SHAREPOINT)
                Call frmFocus(Me)
            Else
                ShowDebugInfo(Resources.MSG_FILE_UPLOADED & ": " & ErrToString(objKKClassMSALTokenSharepoint))
                Call frmFocus(Me)
            End If
        Catch ex As Exception
            ShowDebugInfo(Resources.MSG_TITLE_SHAREPOINT_ERROR & ": " & ErrToString(ex))
            Call frmFocus(Me)
        End Try

        ' Reached on every path out of the Try, so the box scrolls after both success and failure.
        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()
    End Sub

    Private Sub ButtonClearDebug_Click(sender As Object, e As EventArgs) Handles ButtonClearDebug.Click
        TextBoxDebug.Text = ""
    End Sub

    ''' <summary>
    ''' The leading CRLF puts each message on its own line. DoEvents lets the form repaint between
    ''' steps of a long call.
    ''' </summary>
    Private Sub ShowDebugInfo(strMessage As String)
        TextBoxDebug.Text = TextBoxDebug.Text & vbCrLf & strMessage
        My.Application.DoEvents()
    End Sub

    Private Sub ButtonBrowseLocalFile_Click(sender As Object, e As EventArgs) Handles ButtonBrowseLocalFile.Click
        ' Clearing FileName means a cancelled dialog returns an empty name, and the text box keeps
        ' its previous value.
        OpenFileDialog.FileName = ""
        OpenFileDialog.Title = Resources.FILE_BROWSE
        OpenFileDialog.Multiselect = False

        ' The resource filter gets an All files pair appended, so it must itself be made of
        ' complete description|pattern pairs.
        OpenFileDialog.Filter = Resources.NDLF_FILE_FILTER + "|All files (*.*)|*.*"

        OpenFileDialog.ShowDialog()

        Dim strFilesToDownload As String = OpenFileDialog.FileName

        Call Me.Refresh()

        If strFilesToDownload <> "" Then
            TextBoxLocalFile.Text = strFilesToDownload
        End If
    End Sub

    ''' <summary>
    ''' A blank URL does nothing.
    ''' </summary>
    Private Sub ButtonOpenSharepointURL_Click(sender As Object, e As EventArgs) Handles ButtonOpenSharepointURL.Click
        If Not Trim(TextBoxSharePointURL.Text) = "" Then
            Call jnOpenDebuggingURL(Trim(TextBoxSharePointURL.Text), False)
        End If
    End Sub

    Private Sub ButtonListDrives_Click(sender As Object, e As EventArgs) Handles ButtonListDrives.Click
        ' This uses the form's bIsConnected flag, not IsConnectedToSharepoint, and reports through
        ' a message box rather than the debug box.
        If Not bIsConnected Then
            Call MsgBox(Resources.MSG_TITLE_NOT_CONNECTED_TO_SHAREPOINT, MsgBoxStyle.Exclamation)
        Else
            Call WaitCursor(Me)

            Try
                Dim objCollection As ArrayList
                Dim iResultCode As Integer

                objCollection = New ArrayList
                ' A result of 0 means success. The helper fills objCollection with strings.
                iResultCode = GetAllDrivesForSharepointSite(objKKClassMSALTokenSharepoint, objCollection)

                If iResultCode = 0 Then
                    Call ShowDebugInfo(Resources.READING_ITEMS)
                    If objCollection.Count = 0 Then
                        Call ShowDebugInfo(Resources.READING_ITEMS_RESULTS_NONE)
                        Call frmFocus(Me)
                    Else
                        For Each strItem As String In objCollection
                            Dim values() As String
                            ' For example, "A,B,C,D" splits into four fields and is shown as
                            ' "ABC", with the first three joined without separators. "A,B" has
                            ' only two fields and is shown whole.
                            values = strItem.Split(New Char() {","c})

                            If values.Length >= 3 Then
                                Call ShowDebugInfo(Resources.MSG_TITLE_DRIVE_INFO + " " + values(0) + values(1) + values(2))
                            Else
                                Call ShowDebugInfo(Resources.MSG_TITLE_DRIVE_INFO + " " + strItem)
                            End If
                        Next
                        Call frmFocus(Me)
                    End If
                Else
                    ' A non-zero result is reported using the error text held by the token object.
                    ShowDebugInfo(Resources.MSG_TITLE_SHAREPOINT_ERROR & ": " & ErrToString(objKKClassMSALTokenSharepoint))
                    Call frmFocus(Me)
                End If
            Catch ex As Exception
                ShowDebugInfo(Resources.MSG_TITLE_SHAREPOINT_ERROR & ": " & ErrToString(ex))
                Call frmFocus(Me)
            End Try
        End If

        TextBoxDebug.Text = TextBoxDebug.Text & ""
        ' This runs after every branch, including the not-connected message box.
        TextBoxDebug.SelectionStart = TextBoxDebug.Text.Length
        TextBoxDebug.ScrollToCaret()
    End Sub
End Class
End Namespace
