Imports System.IO

Namespace ReportRunner_Sharepoint_Utility
' The window's general helpers: INI access (through IniFile), the log and status lines, check boxes, focus and the
' wait cursor.
Module mdlGeneral

    Friend Function ReadINI(ByVal strINIFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFile.jnReadINI(strINIFile, strSection, strKey, strDefault)
    End Function

    Friend Sub WriteINI(ByVal strINIFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        IniFile.jnWriteINI(strINIFile, strSection, strKey, strValue)
    End Sub

    Friend Function CheckIfFileorDirectoryExists(ByVal strPath As String) As Boolean
        Return File.Exists(strPath) OrElse Directory.Exists(strPath)
    End Function

    Friend Function fileExists(ByVal strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

    Friend Function getFileName(ByVal strPath As String) As String
        Return Path.GetFileName(strPath)
    End Function

    ' A line of the window's log, also shown as its status text.
    Friend Sub cWriteLogandLogLabel(ByVal frm As frmDebugSharepoint, ByVal strMessage As String)
        frm.jnLogAddLine(strMessage)
        frm.LabelRefreshing.Text = strMessage
    End Sub

    ' Lets the window repaint what was logged while the work goes on.
    Friend Sub LoopTimerResults(ByVal frm As Form)
        frm.Refresh()
    End Sub

    ' Hands the focus back to the control that started the work.
    Friend Sub cENUF_ModalWindowFadeDeactivateWindow(ByVal strFormName As String, ByVal ctl As Control)
        ctl.Focus()
    End Sub

    Friend Sub cWriteDebug(ByVal ex As Exception)
        Trace.WriteLine(ex.ToString())
    End Sub

    ' The text cut or padded with spaces to iLength characters.
    Friend Function cFixedLengthString(ByVal iLength As Integer, ByVal strText As String) As String
        Return Left(strText.PadRight(iLength), iLength)
    End Function

    Friend Sub stCheckBox(ByVal chk As CheckBox, ByVal frm As Form, ByVal bChecked As Boolean, ByVal strMessage As String)
        chk.Checked = bChecked
        Trace.WriteLine(strMessage)
    End Sub

    Friend Sub cENUF_ControlChangeEnabledStatusUsingName(ByVal frm As Form, ByVal strControlName As String, ByVal bEnabled As Boolean)
        For Each ctl As Control In frm.Controls.Find(strControlName, True)
            ctl.Enabled = bEnabled
        Next
    End Sub

    ' After a connection the SharePoint tools of the window can be used.
    Friend Sub cDebugToolsEnableDisableConnectButtons(ByVal frm As frmDebugSharepoint)
        frm.ButtonListDrives.Enabled = True
        frm.ButtonListFiles.Enabled = True
        frm.ButtonListFolders.Enabled = True
        frm.ButtonListFoldersRecursively.Enabled = True
    End Sub

    Friend Function cWRMessageBoxHeader() As String
        Return "SharePoint utility"
    End Function

    Friend Sub frmFocus(ByVal frm As Form)
        frm.Activate()
    End Sub

    Friend Sub WaitCursor(ByVal frm As Form)
        Cursor.Current = Cursors.WaitCursor
    End Sub

End Module

' The INI access of the window's sign-in (through IniFile).
Friend NotInheritable Class clsRRINI

    Friend Shared Function IniDirExists(ByVal strINIFile As String) As Boolean
        Return Directory.Exists(Path.GetDirectoryName(strINIFile))
    End Function

    Friend Shared Sub INIWrite(ByVal strINIFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        IniFile.jnWriteINI(strINIFile, strSection, strKey, strValue)
    End Sub

    Friend Shared Function INIRead(ByVal strINIFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFile.jnReadINI(strINIFile, strSection, strKey, strDefault)
    End Function

    ' "1" (or any number but 0) is True.
    Friend Shared Function ReadININumericToBoolean(ByVal strValue As String) As Boolean
        Return Val(strValue) <> 0
    End Function

End Class

' The utility's process log messages. Their texts are numbers of a message table that is not in the repo, so a
' message is that number's stable token followed by its values.
Friend NotInheritable Class kkClassLogging
    Friend Shared Function LogMessageProcess(ByVal iMessage As Integer, ByVal ParamArray strValues As String()) As String
        Return "s" & iMessage.ToString() & " " & String.Join(" ", strValues)
    End Function
End Class

' Where the back end shows its traces and results: the log of the open SharePoint window (the test interface).
Module fData
    Friend Sub Display(ByVal strMessage As String)
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is frmDebugSharepoint Then
                CType(frm, frmDebugSharepoint).jnLogAddLine(strMessage)
                Return
            End If
        Next
        Trace.WriteLine(strMessage)
    End Sub
End Module

' A token file that has no expiry, or one that is about to expire, is renewed (RunnerSettings.RenewTokenOrWait)
' before the back end reads it again.
Module AppUtilities
    Friend Sub DoDumpXMLBackupWhereNecessary(ByVal strTokenFile As String)
        RunnerSettings.RenewTokenOrWait(strTokenFile)
    End Sub
End Module
End Namespace
