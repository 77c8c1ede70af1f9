' Backs a debug form for SharePoint folder operations. On load it finds an INI file to prefill the
' site and library boxes, then centres the main panel. The button handlers route work through the
' shared objKKClassMSALTokenSharepoint object. The upload handler sets that object before it
' uploads; the folder listing needs bIsConnected to be true. The close button disposes that
' object.
Imports System.IO

Namespace ReportRunner_Sharepoint_Utility
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Private Sub frmDebugSharepoint_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The INI lookup runs only when the JN_RRINIDirectory setting is blank. Otherwise the
            ' text boxes keep their designer values.
            If Trim(My.Settings.JN_RRINIDirectory) = "" Then
                ' The last folder of the startup path is replaced by C_INI_REPORT_RUNNER. For
                ' example, "C:\App\bin" has "\bin" swapped for that constant. Replace acts on
                ' every match of that segment, not just the final one.
                strJNRRINIDirectory = mdlGeneral.ReadINI(Replace(Application.StartupPath, "\" & Path.GetFileName(Application.StartupPath), C_INI_REPORT_RUNNER), C_INI_SHAREPOINT_LOCATION, "JN_RRINIDirectory", "")
                If strJNRRINIDirectory <> "" Then
                    If Directory.Exists(strJNRRINIDirectory & "\") Then
                        ' strJNSharepointUtilityINILocation is only assigned here, so
                        ' SaveBatchJobSettings does nothing unless this branch ran.
                        strJNSharepointUtilityINILocation = strJNRRINIDirectory & RRUTILITYTHINXINI
                        If strJNSharepointUtilityINILocation <> "" Then
                            If mdlGeneral.CheckIfFileorDirectoryExists(strJNSharepointUtilityINILocation) Then
                                Try
                                    TextBoxFriendlySiteName.Text = ReadINI(strJNSharepointUtilityINILocation, C_INI_SHAREPOINT_LOCATION, C_SITE_FRIENDLY_NAME, "")
                                    TextBoxLibrary.Text = ReadINI(strJNSharepointUtilityINILocation, C_INI_SHAREPOINT_LOCATION, C_LIBRARY_NAME, "")
                                Catch ex As Exception
                                    ' A failed read clears both boxes rather than leaving partial
                                    ' values.
                                    TextBoxFriendlySiteName.Text = ""
                                    TextBoxLibrary.Text = ""
                                End Try
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        ' The panel is centred with integer division. A form width of 800 and a panel width of 400
        ' give Left 200.
        PanelMain.Left = (Me.Width - PanelMain.Width) \ 2
        ' The top offset subtracts the top panel and twice the main panel height. Height 600,
        ' PanelTop 50 and PanelMain 200 give (600-50-400)\2 = 75.
        PanelMain.Top = (Me.Height - PanelTop.Height - PanelMain.Height * 2) \ 2
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        ' The form is hidden first, so it disappears before the token object is disposed.
        Me.Hide()
        Try
            If Not objKKClassMSALTokenSharepoint Is Nothing Then
                objKKClassMSALTokenSharepoint.Dispose()
                ' The field is cleared so later Is Nothing checks see no object.
                objKKClassMSALTokenSharepoint = Nothing
            End If
        Catch ex As Exception
        Finally
            ' Finally makes sure the form closes even if Dispose throws.
            Me.Close()
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonCopyFrom2.Click
        ' This copies the trimmed site folder into the destination box.
        TextBoxDestinationFolder.Text = Trim(TextBoxSiteFolder.Text)
    End Sub

    Private Sub ButtonUploadOnly_Click(sender As Object, e As EventArgs) Handles ButtonUploadOnly.Click
        ShowBusy()
        ' The token object is set for the typed user name before the upload uses it.
        Call SetObjKKClassMSAToken(TextboxUserNameSharepointSite.Text())
        kkClassMSALTokenSharepoint.UploadFile(objKKClassMSALTokenSharepoint, False)

        ClearProgressBar()
    End Sub

    Private Sub SaveBatchJobSettings()
        If strJNSharepointUtilityINILocation <> "" Then
            Try
                ' Nothing is written unless the save checkbox is ticked. Write errors are shown,
                ' not rethrown.
                If CheckBoxSaveSettings.Checked Then
                    ' Settings are written to the "SharepointLocationsUPLOAD" section
                    ' (C_INI_SHAREPOINT_LOCATION), the section read on load.
                    WriteINI(strJNSharepointUtilityINILocation, "SharepointLocationsUPLOAD", C_SITE_FRIENDLY_NAME, Trim(TextBoxFriendlySiteName.Text))
                    WriteINI(strJNSharepointUtilityINILocation, "SharepointLocationsUPLOAD", C_LIBRARY_NAME, Trim(TextBoxLibrary.Text))
                    WriteINI(strJNSharepointUtilityINILocation, "SharepointLocationsUPLOAD", "SiteFolder", Trim(TextBoxSiteFolder.Text))
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Private Sub TextBoxSiteFolder_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSiteFolder.TextChanged
        Dim strTrimmed As String = LTrim(TextBoxSiteFolder.Text)
        ' Assigning the trimmed text raises TextChanged again. The second pass finds no leading
        ' spaces, so it stops.
        If strTrimmed <> TextBoxSiteFolder.Text Then TextBoxSiteFolder.Text = strTrimmed
    End Sub

    Private Sub ButtonBrowseJSONTokens_Click(sender As Object, e As EventArgs) Handles ButtonBrowseJSONTokens.Click

        dlgBradavik.InitialPath = ""
        dlgBradavik.Caption = 1918
        dlgBradavik.MultiSelect = False
        dlgBradavik.AddRootFolder = "NO"
        Dim dlgResult As DialogResult = dlgBradavik.ShowDialog()
        ' The dialog result is not checked. An empty SelectedPath is the only cancel test.
        Dim strTemp As String = dlgBradavik.SelectedPath
        Me.Activate()
        If Not strTemp = "" Then
            ' The file name is stripped so the box holds the folder. For example,
            ' "C:\T\tokens.json" becomes "C:\T".
            TextBoxJSONTokenFile.Text = Replace(strTemp, "\tokens.json", "")
        End If
    End Sub

    Private Sub ButtonListFoldersRecursively_Click(sender As Object, e As EventArgs) Handles ButtonListFoldersRecursively.Click
        If bIsConnected = False Then
            Dim Result = MsgBox(C_Message_4184, MsgBoxStyle.Exclamation)
        Else
            ShowBusy()
            Try
                ShowDebugInfo(String.Format(C_STR_START, Trim(TextBoxSiteFolder.Text)))
                kkClassMSALTokenSharepoint.GetSharepointSubFoldersOnly(objKKClassMSALTokenSharepoint, Trim(TextBoxSiteFolder.Text))
                Dim aryListFolder As ArrayList = New ArrayList
                ' A False return leads to the folder list being printed. True leads to the last
                ' SharePoint call's message being shown as an error.
                If kkClassMSALTokenSharepoint.ListChildrenOfASharepointFolder(objKKClassMSALTokenSharepoint, Trim(TextBoxSiteFolder.Text), aryListFolder, True) = False Then
                    ShowDebugInfo(kkClassLogging.LogMessageProcess(3541, Trim(TextBoxSiteFolder.Text), C_STR_BRADAVIK_MANAGER))
                    If aryListFolder.Count = 0 Then
                        ShowDebugInfo(C_STR_NO_DATA)
                        Me.Refresh()
                    Else
                        For Each strFolder As String In aryListFolder
                            ShowDebugInfo(String.Format("  {0}", strFolder))
                        Next
                        Me.Refresh()
                    End If
                Else
                    ShowDebugInfo("Error: " & kkClassMSALTokenSharepoint.GetMessageOfLastSharepointCall(objKKClassMSALTokenSharepoint))
                    Me.Refresh()
                End If
            Catch ex As Exception
                ' The full exception text, including the stack trace, goes to the debug output.
                ShowDebugInfo("Exception: " & ex.ToString)
                Me.Refresh()
            End Try
        End If
        ' These lines run on every path, including when not connected. They add a blank line and
        ' scroll to the end.
        ListBoxListFolders.Text = ListBoxListFolders.Text & vbCrLf
        ListBoxListFolders.SelectionStart = ListBoxListFolders.Text.Length
        ListBoxListFolders.ScrollToCaret()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are disposed only on an explicit dispose. The base class is always
            ' called through Finally.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
