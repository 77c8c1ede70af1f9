' Debug-form handlers that list SharePoint files and folders through the shared
' objKKClassMSALTokenSharepoint object, run an upload with a folder check, and open links in a
' browser or default handler. Each listing handler first checks bIsConnected, then confirms the
' Graph API session for the trimmed path in cboPathOrFolderMain, fills an ArrayList and writes
' each entry to the log through ShowDebugInfo. The outcome is signalled with ShowBusy followed by
' ShowSuccess, ShowWarning or ShowError, and every path through the listing handlers ends by
' scrolling txtLog to its end.
Imports System.IO

Namespace ReportRunner_Sharepoint_Utility
Partial Public Class frmDebugSharepoint
    Inherits Form

#Region "Folders and Files"


    ''' <summary>
    ''' Lists the children of the default drive at the typed path; a return of 0 from
    ''' GetDefaultDriveRootChildren is treated as success, and any other value is reported through
    ''' LastError.
    ''' </summary>
    Private Sub ButtonListFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonListFiles.Click
        If bIsConnected = False Then
            Dim result = MsgBox(strActionNotConnected, vbExclamation)
        Else
            ShowBusy()
            Try
                ShowDebugInfo("Listing sharepoint files for path: " & Trim(cboPathOrFolderMain.Text))

                objKKClassMSALTokenSharepoint.ConfirmGraphAPISession(Trim(cboPathOrFolderMain.Text))
                Dim AR1 As ArrayList = New ArrayList
                If objKKClassMSALTokenSharepoint.GetDefaultDriveRootChildren(Trim(cboPathOrFolderMain.Text), AR1) = 0 Then
                    ShowDebugInfo("Files returned for [" & Trim(cboPathOrFolderMain.Text) & "]")
                    ' An empty list from a successful call counts as a warning, not an error.
                    If AR1.Count = 0 Then
                        ShowDebugInfo("No files returned at root")
                        ShowWarning()
                    Else
                        For Each strThisFolder As String In AR1
                            ' Entries with at least four slash-separated parts log parts 1 to 3
                            ' joined with no separator, so "/sites/x/y" logs "Folder
                            ' column:sitesxy"; shorter entries are logged whole as a link.
                            Dim strParts1 As String() = strThisFolder.Split(New Char() {"/"c})
                            If strParts1.Length >= 4 Then
                                ShowDebugInfo("Folder column:" & strParts1(1) & strParts1(2) & strParts1(3))
                            Else
                                ShowDebugInfo("Web View Link" & ": " & strThisFolder)
                            End If
                        Next
                        ShowSuccess()
                    End If
                Else
                    ShowDebugInfo("Error returned" & ": " & objKKClassMSALTokenSharepoint.LastError)
                    ShowError()
                End If
            Catch ex As Exception

                ShowDebugInfo("Exception:" & ex.Message)
                ShowError()
            End Try
        End If

        ' Appends a blank line to separate this run's output, then puts the caret at the end so
        ' ScrollToCaret brings the newest lines into view; this also runs when not connected.
        txtLog.Text = txtLog.Text & vbCrLf
        txtLog.SelectionStart = Len(txtLog.Text)
        txtLog.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Same flow as the file listing, but calls GetDefaultDriveFolders with True as its third
    ''' argument and logs each returned string unchanged.
    ''' </summary>
    Private Sub ButtonListFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonListFolders.Click

        If bIsConnected = False Then
            Dim result = MsgBox(strActionNotConnected, vbExclamation)
        Else
            ShowBusy()
            Try
                ShowDebugInfo("Listing sharepoint folders for path: " & Trim(cboPathOrFolderMain.Text))
                Dim bIsOK As Boolean = objKKClassMSALTokenSharepoint.ConfirmGraphAPISession(Trim(cboPathOrFolderMain.Text))

                Dim AR1 As ArrayList = New ArrayList
                If objKKClassMSALTokenSharepoint.GetDefaultDriveFolders(Trim(cboPathOrFolderMain.Text), AR1, True) = 0 Then
                    ShowDebugInfo("Folders returned for [" & Trim(cboPathOrFolderMain.Text) & "]")
                    If AR1.Count = 0 Then
                        ShowDebugInfo("No folders returned at root")
                        ShowWarning()
                    Else
                        For Each strThisFolder As String In AR1
                            ShowDebugInfo("Web View Link" & ": " & strThisFolder)
                        Next
                        ShowSuccess()
                    End If
                Else
                    ShowDebugInfo("Error returned listing folders: " & objKKClassMSALTokenSharepoint.LastError)
                    ShowError()
                End If
            Catch ex As Exception

                ShowDebugInfo("Exception listing folders: " & ex.Message)
                ShowError()
            End Try
        End If

        txtLog.Text = txtLog.Text & vbCrLf
        txtLog.SelectionStart = Len(txtLog.Text)
        txtLog.ScrollToCaret()

    End Sub

#End Region


    ''' <summary>
    ''' Normalises the folder, asks for confirmation, checks the inputs, then hands the upload to
    ''' objKKClassMSALTokenSharepoint.
    ''' </summary>
    Private Sub ButtonUploadWithFolderCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUploadWithFolderCheck.Click
        ' Backslashes become forward slashes, so "Reports\Monthly" becomes "Reports/Monthly", and
        ' the box is updated so the user sees the normalised path.
        cboUploadWithFolderFolder.Text = Replace(cboUploadWithFolderFolder.Text, "\", "/")
        Dim lResult As MsgBoxResult = MsgBox(
        "WARNING This function is for testing the CheckZero Script in DISA as it that script and will FAIL if run where zeros are not accepted." & vbCrLf & vbCrLf &
         "Really continue?" _
    , vbQuestion + vbYesNo, "Upload existing whole file with folder check.")
        ' With a Yes/No box, only Yes passes this test.
        If lResult <> vbNo Then
            ' Each failed check logs its reason, scrolls the log and exits before ShowBusy, so no
            ' upload is attempted.
            If Trim(cboUploadWithFolderFolder.Text) = "" Then
                ShowError()
                ShowDebugInfo("Select the sharepoint folder to upload to.")
                txtLog.SelectionStart = Len(txtLog.Text)
                txtLog.ScrollToCaret()
                Exit Sub
            End If
            If Trim(txtUploadWithFolderLocalFile.Text) = "" Then
                ShowError()
                ShowDebugInfo("Select source file to upload...")
                txtLog.SelectionStart = Len(txtLog.Text)
                txtLog.ScrollToCaret()
                Exit Sub
            End If
            ' The trimmed path must name an existing local file; a directory path also fails
            ' File.Exists.
            If Not File.Exists(Trim(txtUploadWithFolderLocalFile.Text)) Then
                ShowError()
                ShowDebugInfo("Source file does not exist.")
                txtLog.SelectionStart = Len(txtLog.Text)
                txtLog.ScrollToCaret()
                Exit Sub
            End If
            ShowBusy()
            ShowDebugInfo("Uploading with Folder Check")
            ' The token object is set up from the user name box here, and this handler does not
            ' check bIsConnected.
            Call SetObjKKClassMSAToken(TextboxUserNameSharepointSite.Text())
            ' The upload call gets no folder or file argument from this handler; ClearProgressBar
            ' then resets the bar once the call returns.
            objKKClassMSALTokenSharepoint.UploadWithFolderCheck(True)
            ClearProgressBar()
            txtLog.SelectionStart = Len(txtLog.Text)
            txtLog.ScrollToCaret()
        End If

    End Sub

    ''' <summary>
    ''' Text files go straight to the shell's default handler. Other links use Edge when it is found
    ''' at either standard install path. Any exception is shown in a message.
    ''' </summary>
    Private Sub jnOpenDebuggingURL(ByVal strURL As String, ByVal bIsTextFile As Boolean)
        Try

            If bIsTextFile = True Then
                Dim proc = Process.Start(strURL)
            Else
                ' Edge first
                If File.Exists("C:\Program Files (x86)\Microsoft\Edge\Application\msedge.exe") Or File.Exists("C:\Program Files\Microsoft\Edge\Application\msedge.exe") Then
                    ' Try Edge
                    Try
                        ' Starts msedge.exe by name with the URL as its argument; if that launch
                        ' throws, the link falls back to the system default handler, so the outer
                        ' Catch sees only failures of that fallback or of the other branches.
                        Dim proc = Process.Start("msedge.exe", strURL)
                        Exit Sub
                    Catch ex As Exception
                        Dim proc = Process.Start(strURL)
                    End Try
                Else
                    Dim proc = Process.Start(strURL)
                End If
            End If

        Catch ex As Exception
            ' Any failure is shown to the user in a message rather than passed to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
End Namespace
