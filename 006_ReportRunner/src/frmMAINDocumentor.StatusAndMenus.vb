' Status-bar, tray-icon, menu and progress-bar handlers for the main report form, plus two
' routines that re-select a batch job by its GUID in the job grid or the jobs binding source. The
' handlers share form-level state: the product text from strProduct(), the debug flag bDebugLogOn,
' the news index intLastJNReportRunnerNewsRecord and oCurrentDataTable. Several handlers refresh
' the screen by calling frmMAINDocumentor_Load directly instead of raising the event. The progress
' routines repaint and pump messages so that status text shows while work runs on the UI thread.
Imports DevComponents.DotNetBar
Imports System.Resources
Imports System.Data.OleDb
Imports System.Net.Mime.MediaTypeNames
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing

Imports System.Threading.Thread
Imports System.Globalization.CultureInfo
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer
Imports System.Math
Imports System.ServiceProcess
Imports ReportWizardWorkFlow.Classes
#Const Prod = 0
Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    ''' <summary>
    ''' Scans column 10 of each grid row for the GUID. On a match it makes column 0 of that row
    ''' current; otherwise it falls back to the first row.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(strSearchGUID As String)
        Dim bFound As Boolean = False


        Dim tmpRowCount As Integer = jnUxGridBatchJobList.Rows.Count()

        ' After Exit For, iRowLocation still holds the index of the matching row, which is used
        ' below.
        For iRowLocation = 0 To tmpRowCount - 1
            If jnUxGridBatchJobList.Item(10, iRowLocation).Value = strSearchGUID Then
                bFound = True
                Exit For
            End If
        Next

        If Not bFound Then
            jnUxGridBatchJobList.CurrentCell = jnUxGridBatchJobList.Rows(0).Cells(0)
            Return
        End If
        jnUxGridBatchJobList.CurrentCell = jnUxGridBatchJobList.Rows(iRowLocation).Cells(0)
    End Sub
    ''' <summary>
    ''' Finds the GUID by index in oCurrentDataTable and then uses that same index as the
    ''' binding-source Position, so both must list rows in the same order.
    ''' </summary>
    Private Sub jnResetBindingSourceToCurrentRecord(strSearchGUID As String)
        Try
            Dim bFound As Boolean = False

            Dim m_i As Integer = 0

            ' Removing the sort returns the binding source to the table's own row order, which
            ' lets table index m_i equal binding-source position.
            Me.jnBindingSourceJobs.RemoveSort()
            Me.jnBindingSourceJobs.ResetBindings(False)

            Dim si As Integer = Me.jnBindingSourceJobs.Count
            m_i = 0
            ' The loop bound comes from the binding source count, while the rows are read from
            ' oCurrentDataTable.
            For m_i = 0 To si - 1
                If oCurrentDataTable.Rows(m_i).Item("Task_Status_GUID") = strSearchGUID Then
                    bFound = True
                    Exit For
                End If
            Next
            ' When the GUID is not found, or a step throws while the table has rows, the method
            ' calls itself again with column 14 of the first table row.
            If Not bFound Then
                strSearchGUID = oCurrentDataTable.Rows(0).Item(14)
                jnResetBindingSourceToCurrentRecord(strSearchGUID)
                Return
            End If
            Me.jnBindingSourceJobs.Position = m_i
        Catch ex As Exception
            If oCurrentDataTable.Rows.Count > 0 Then
                strSearchGUID = oCurrentDataTable.Rows(0).Item(14)
                jnResetBindingSourceToCurrentRecord(strSearchGUID)
            End If

        End Try

    End Sub


    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        ' Keeps only the seconds part (0 to 59) of the current time in the form field second.
        second = DateAndTime.Now.Second()
    End Sub


    Private Sub lblBarStatus_Click(sender As Object, e As EventArgs) Handles lblBarStatus.Click

        Dim lbl As String = lblBarStatus.Text
        Dim lblTemp As String = lblBarStatus.Text
        ' Takes the rightmost PRODUCT_LENGTH() characters of the label as the product name it
        ' shows.
        Dim strRightOfProd As String = Microsoft.VisualBasic.Right(lbl, PRODUCT_LENGTH())

        ' An exact product match falls through and copies the label to the clipboard. A mismatch
        ' goes to the branch below.
        If strRightOfProd <> strProduct() Then
            ' Maps the label's edition wording to the wording used inside strProduct() before the
            ' Contains test.
            If strRightOfProd = "Free Limited Edition" Then
                strRightOfProd = "Free Edition"
            End If
            If strProduct().Contains(strRightOfProd) = False Then
                System.Windows.Forms.Clipboard.SetText(lblBarStatus.Text)
                lblBarStatus.Text = "Click to Copy Product Info to Clipboard"
            ElseIf blFormSignatureNeedsToBeVisible = False Then
                blFormSignatureNeedsToBeVisible = True
                lblBarStatus.Text = lblTemp

            Else
                blFormSignatureNeedsToBeVisible = False
            End If

            Exit Sub
        End If

        System.Windows.Forms.Clipboard.SetText(lblBarStatus.Text)
        lblBarStatus.Text = "Click to Copy Product Info to Clipboard"

    End Sub


    Private Sub NotifyIcon1_BalloonTipClicked(sender As Object, e As EventArgs)
        Dim str As String = ToolStripComboText.Text
        ' Both branches do the same thing: they copy the combo text and then replace it with the
        ' copy prompt.
        If strProduct().Contains(Microsoft.VisualBasic.Right(str, PRODUCT_LENGTH())) = False Then
            System.Windows.Forms.Clipboard.SetText(str)
            ToolStripComboText.Text = "Click to Copy Product Info to Clipboard"
            Exit Sub
        End If

        System.Windows.Forms.Clipboard.SetText(str)
        ToolStripComboText.Text = "Click to Copy Product Info to Clipboard"
    End Sub

    Private Sub ShowPreviousToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Steps the news index back by one before reloading, so the load shows the earlier record.
        intLastJNReportRunnerNewsRecord = intLastJNReportRunnerNewsRecord - 1
        frmMAINDocumentor_Load(Me, Nothing)
    End Sub
    Private Sub ShowNextToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Reloads without changing the news index.
        frmMAINDocumentor_Load(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Hides the tray icon, clears its balloon text and puts the current product name back in the
    ''' combo text.
    ''' </summary>
    Private Sub HideToolStripMenuItem_Click(sender As Object, e As EventArgs)
        NotifyIcon1.Visible = False
        Me.NotifyIcon1.BalloonTipText = ""
        Me.ToolStripComboText.Text = "Current Product:  " & strProduct()

    End Sub

    Private Sub lblBarStatus_MouseUp(sender As Object, e As MouseEventArgs) Handles lblBarStatus.MouseUp
        If NotifyIcon1.Visible = True Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Opens the news drop-down at the click's X position, one pixel above the button
                ' height from the bottom of the form. For example, with a form height of 600 and a
                ' button height of 22, Y is 577.
                Me.ToolStripDropDownButtonNews.ShowDropDown(New Point(e.X, Me.Height - Me.ToolStripDropDownButtonNews.Height - 1))
            End If
        End If

    End Sub

    Public Sub jnResetProgressBarTo1()
        ' Update repaints the bar at once instead of waiting for the next paint message.
        Me.ProgressBar1.Value = 1
        Me.ProgressBar1.Update()

    End Sub

    Private Sub jnDataGridViewXBatchJobList_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles jnUxGridBatchJobList.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Marking the key handled stops the grid's default Enter move to the next row, so the
            ' current row's action runs instead.
            e.Handled = True
            frmMAINDocumentor_RowEnter(Me, Nothing, "From Enter Key Press")
        End If
    End Sub
    Private Sub ButtonItemDebugOff_Click(sender As Object, e As EventArgs)
        ' Logs the change only when logging was on, and does so before the flag is cleared.
        If bDebugLogOn Then
            Dim bResult As Boolean = jnFunction.jnAddDateToProductLog("Debug Logging Disabled")
        End If
        My.Settings.Item("DebugLogOn") = "False"
        My.Settings.Save()
        bDebugLogOn = False
        ' After the setting is saved, performs a click on the button linked to
        ' QatCustomizeItemDebugOn.
        CType(Me.QatCustomizeItemDebugOn.LinkedItem, ButtonItem).PerformClick()
    End Sub
    Private Sub ButtonItemDebugOn_Click(sender As Object, e As EventArgs)
        My.Settings.Item("DebugLogOn") = "True"
        My.Settings.Save()

        bDebugLogOn = True
        Dim bResult As Boolean = jnFunction.jnAddDateToProductLog("Debug Logging Enabled")

        ' Builds five fields (action, log file name, log type, log folder, recipient group), joins
        ' them and passes the result to the customer-service email routine.
        Dim strReportArray(0 To 4) As String
        strReportArray(0) = "Enabling Debug Log Function"
        strReportArray(1) = strProductLogFileName
        strReportArray(2) = "Log Type : Product Log"
        strReportArray(3) = My.Application.gAppLogFileFolder
        strReportArray(4) = "Customer Service"

        jnRRAdminEmailReportContentCS(jnGetArrayExtension.jnConcatAllArrayIndexValues(strReportArray))
    End Sub

    Private Sub RunToolStripMenuItem_Click(sender As Object, e As EventArgs)
        jnToolStripDropDownRunBatch_OnClicked(Me, Nothing, "")
    End Sub

    Private Sub RibbonTabExit_MouseUp(sender As Object, e As MouseEventArgs) Handles RibbonTabExit.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            jnLabelExit_Right_Click(Me)
        End If
    End Sub

    Public Sub jnRefreshBatchStatusWithPercentage(strTask As String, intProgressUpdate As Integer)

        ' Builds the status text from the task name and progress number. DoEvents then processes
        ' pending messages so the text appears during a long UI-thread run, and other handlers may
        ' run meanwhile.
        Me.ProgressBar1.Text = "Status: " & jnString.jnCheckandAddEllipsisToStringWithNumVariable("", strTask, intProgressUpdate)
        Me.ProgressBar1.Update()
        My.Application.DoEvents()
    End Sub
    Public Sub jnRefreshBatchStatusMessageOnly(strTaskMessage As String)
        Me.ProgressBar1.Text = strTaskMessage
        Me.ProgressBar1.Update()
        My.Application.DoEvents()
    End Sub

    Private Sub jnCheckToClearBatchStatusMessageAndLoadANewsRecord()

        ' Reloads only when the bar shows one of the two batch-finished messages, so status text
        ' from a batch still in progress is not replaced.
        If Me.ProgressBar1.Text = ReportRunner.strBatchRanSuccessfully Or Me.ProgressBar1.Text = ReportRunner.strBatchRanUnsuccessfully Then
            frmMAINDocumentor_Load(Me, Nothing)
        End If

    End Sub

End Class
