' Handles the viewer form's action buttons and mouse events: scheduling or emailing the current
' report, copying its data, capturing a clicked report object's name to the clipboard, printing,
' and opening the edit box or prompt selection. Handlers take the report from
' JnComboBoxReportDestination.objReportCurrent and the active tab from g_SelectedTab, cast to
' CrystalViewerTab. A page click stores the object's name in strClipboard, and
' JnButtonCopyToClipboard_Click later copies that field, so the click has to happen first. Most
' errors are caught and written to the debug log instead of being raised.
Option Explicit On
Option Strict On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.Schedule.Model
Imports System.DirectoryServices
Imports CrystalDecisions.Windows.Forms


Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmCrystalViewer_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The form is maximized only when it still exists and the main form is visible. Any
            ' failure is logged.
            If doesFormExist(Me) Then
                If frmMain.Visible Then
                    Me.WindowState = FormWindowState.Maximized
                End If
            End If
        Catch ex As Exception
            Call writeDebug("CElsewhere" & ex.Message)
        End Try
    End Sub


    Private Sub JnButtonEmail_Click(sender As System.Object, e As System.EventArgs)
        ' Holding Ctrl+Shift at click time marks a send-to-all-users run. isCtrlKeyDown is then
        ' called before scheduling and again with True afterwards, so the two calls bracket the
        ' scheduling steps.
        Dim bIsSendAllUsers As Boolean = isCtrlAndShiftKeyDown(CType(Me, Control))
        If bIsSendAllUsers Then
            Call WriteDebug("Send All Users")
            Call isCtrlKeyDown(Me)
        End If
        ' The tab must carry the file name and the report document before reportScheduleAdd and
        ' scheduleReport read it. The file name is the last item of the form caption.
        CType(g_SelectedTab, CrystalViewerTab).pstrReportFileName = getLastItem(Me.Text)
        CType(g_SelectedTab, CrystalViewerTab).pcryRpt = CType(JnComboBoxReportDestination.objReportCurrent, ReportDocument)
        ' The form fades to intOpacity while the report is scheduled, then to
        ' intOpacityEmailAudit, and the tab is deselected afterwards.
        Call fade(Me, intOpacity)
        mainScheduler.reportScheduleAdd(CType(g_SelectedTab, CrystalViewerTab), Me)
        mainScheduler.scheduleReport(CType(g_SelectedTab, CrystalViewerTab))
        Call fade(Me, intOpacityEmailAudit)
        Call frmMain.deselectTabAfterClose()

        If bIsSendAllUsers Then
            Call WriteDebug("That's all")
            Call isCtrlKeyDown(Me, True)
        End If

    End Sub

    Private Sub JnButtonCopyReportData_Click(sender As System.Object, e As System.EventArgs)
        Dim objReportDocument As ReportDocument = CType(JnComboBoxReportDestination.objReportCurrent, ReportDocument)
        Dim strResults As String = ""
        Call exportCrystalReportDataToDataGridView(objReportDocument, strResults)
        ' When vViewerCopyAndPaste is set, the current clipboard text is stored as a key. It is
        ' also written to a temp text file named from its last item, and that file is passed to
        ' jnRunProcessSynchronously.
        If Trim(ReportRunner.vViewerCopyAndPaste) <> "" Then
            Dim jnS As String = Clipboard.GetText()
            Call AddNewKey(ReportRunner.vViewerCopyAndPaste, jnS)
            Dim strTemp As String = gTempFolderUnique & "\" & getLastItem(jnS) & " - Finding Keys" & ".txt"
            Call writeStringToFiletxt(jnS, strTemp)
            Call jnRunProcessSynchronously(strTemp)
        Else
            Dim dialogResult1 As MsgBoxResult = MsgBox("OK.  Hit e to email your report to yourself, or OK to do nothing.", vbOKCancel)

        End If

    End Sub

    Private Sub CrystalReportViewer_ClickPage(sender As Object, e As PageMouseEventArgs)
        Try
            Dim strClipboardFromPage As String = CleanMessage(e.ToString())
            ' Text already on the clipboard turns the click into a developer inspection. The
            ' clipboard text is stripped from the event's string and logged, but only when
            ' gDeveloperAuthorized is set.
            If Not Clipboard.GetText() = "" Then
                If gDeveloperAuthorized Then
                    strClipboardFromPage = strClipboardFromPage.Replace(Clipboard.GetText, "")
                    writeDebug(CleanMessage("You clicked on a " & Clipboard.GetText & " object."))
                    Call WriteDebug(strClipboardFromPage)
                Else
                    Call writeDebug("To use this feature you must be in dev mode.")
                End If
            Else
                Dim mouseClick2 As CrystalDecisions.Windows.Forms.ObjectType = e.ObjectInfo.ObjectType
                Try
                    strClipboard = Trim(e.ObjectInfo.Name)
                    If bEnableClickAndCopyToClipboard = True Then
                        Call JnButtonCopyToClipboard_Click(Me, Nothing)
                    End If

                Catch ex As Exception
                    ' Resetting the field on failure keeps a stale name from being copied later.
                    ' The copy handler then plays the error sound instead.
                    strClipboard = ""
                End Try
            End If

        Catch ex As Exception
            Call writeDebug("CrystalReportViewer_ClickPage Error: " & ex.Message)
        End Try
    End Sub

    Private Sub JnButtonCopyToClipboard_Click(sender As System.Object, e As System.EventArgs)
        For intIncr As Integer = 0 To 5
            intIncr += 1
            Try
                ' A blank or whitespace-only strClipboard copies nothing and plays the error
                ' sound.
                If Trim(strClipboard) <> "" Then
                    Clipboard.SetText(strClipboard)
                    MediaPlayerPlayReference(jnMedia.Sound_Batch_Job_Complete)
                Else
                    MediaPlayerPlayReference(jnMedia.Sound_Batch_Error)
                End If
                ' The loop ends at the first attempt that does not throw. A thrown exception is
                ' logged, the tab is deselected, and the loop tries again.
                Exit For
            Catch ex As Exception
                Call writeDebug("JnButtonCopyToClipboard_Click Error: " & ex.Message)
                Call frmMain.deselectTabAfterClose()
            End Try
        Next
    End Sub

    Private Sub JnButtonPrint_Click(sender As System.Object, e As System.EventArgs)
        Try
            LogicNpPrintReport(JnComboBoxReportDestination)
        Catch ex As Exception
            ' Any print exception is shown to the user with hints about the printer and the
            ' report's print options.
            Call showErrorMessage(String.Concat("Printer Problem: ", ex.Message, "  Please check the connection to the printer and the Crystal Report default print options.  Make sure your query criteria wasn't to restrictive."))
        End Try
    End Sub

    Private Sub Panel1Bottom_MouseClick(sender As System.Object, e As MouseEventArgs)
        Dim err As String = "1008565-3e548e43e15f"
        Try
            ' Only the right button opens the edit box. err is passed along and included in the
            ' error log.
            If e.Button = MouseButtons.Right Then
                Call enableEditBox(Me, err)
            End If
        Catch ex As Exception
            Call writeDebug(String.Concat("Mouse Right Click Error: ", err, " ", ex.Message))
            err = "1008565-3e548e43e15f"
        End Try
    End Sub

#Region "CrystalReportViewerNet"

    Private Sub Panel1Bottom_DoubleClick(sender As System.Object, e As EventArgs)
        'get selected prompt
        If Not gbRunningCommandLine Then
            Call selectPrompt(g_SelectedTab.ToString(), Me, Nothing)
        End If
    End Sub

#End Region

End Class
