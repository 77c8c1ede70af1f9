' Handles the script menus and the preview-or-edit button of the text editor form. Most menu
' handlers insert text into TextBoxFileContents, either the clicked item's own text or a fixed
' resource string, and many add the same resource suffix after it. The button handler chooses its
' branch from the button's caption. When the PDF form fields item has set that caption to
' strEditFormScriptButtonText, the handler writes the editor text to a temp file, reads a document
' path back from it and opens that document. Otherwise it writes the text as a temp script, shows
' ScriptRunDialog modally, then deletes the file.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports Singletons

Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Variables"

    'Script variables

#End Region

#Region "Events"

    ''' <summary>
    ''' Takes one of two branches based on the button caption, and Option Compare Text makes that
    ''' caption comparison case-insensitive. The edit branch runs in two guarded stages, so a
    ''' document is opened only after a path has been read.
    ''' </summary>
    Private Sub JnButtonControl1_Click(sender As Object, e As EventArgs)
        Dim strCurrentlyOpenDocument As String = ""
        If Me.JnButtonHTMLPreviewOrEditFormScript.Text = strEditFormScriptButtonText Then
            Try
                ' The editor text is wrapped in the same resource string on both sides and written
                ' to a fixed temp file name, which is then read back as an INI file.
                Dim strTempFile As String = IO.Path.GetTempPath() & StringResources.GetString(6699)
                Dim bolWritten As Boolean = TextFileWriter.WriteText(strTempFile, StringResources.GetString(207922) & Me.TextBoxFileContents.Text & StringResources.GetString(207922), IntConstants.GetFlag(97416) <> 0)
                ' Resource 573 is both the default returned for an absent section or key and the
                ' value checked on the next line. Getting it back means the editor text named no
                ' document.
                strCurrentlyOpenDocument = IniFileAccess.ReadValue(strTempFile, StringResources.GetString(214276), StringResources.GetString(397480), StringResources.GetString(573))
                ' Because the compare is case-insensitive, a stored value that differs from
                ' resource 573 only in letter case also counts as "no document" and ends the
                ' handler.
                If strCurrentlyOpenDocument = StringResources.GetString(573) Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(397535))
                    Exit Sub
                End If
            Catch ex As Exception
                ' Failures are logged, and the open step is skipped.
                Dim bolLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(397751) & ex.Message)
                ' Leaving here stops the second stage from trying to open a path that was never
                ' read.
                Exit Sub
            End Try

            Try
                ' Checking that the file exists first means a bad path produces a warning for the
                ' user instead of an exception.
                If IO.File.Exists(strCurrentlyOpenDocument) Then
                    ShellFileOpener.OpenFile(strCurrentlyOpenDocument, IntConstants.GetFlag(97424) <> 0)
                Else
                    ' The warning puts the path that was read between two resource strings, so the
                    ' user can see what was looked for.
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(397881) & strCurrentlyOpenDocument & StringResources.GetString(3880))
                End If
            Catch ex As Exception
                ' The log entry records both the path and the exception message, because a failure
                ' here comes from the opener and not from reading the temp file.
                Dim bolLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(397920) & strCurrentlyOpenDocument & StringResources.GetString(224329) & ex.Message)
            End Try

        Else
            Try
                ' The script temp file has its own fixed name, so it never collides with the INI
                ' temp file used by the edit branch.
                Dim strScriptFile As String = IO.Path.GetTempPath() & StringResources.GetString(398023)
                TextFileWriter.WriteText(strScriptFile, StringResources.GetString(398032) & Me.TextBoxFileContents.Text & StringResources.GetString(398051), IntConstants.GetFlag(97428) <> 0)
                ' The script file's path is handed to the dialog through its Text property before
                ' it is shown.
                ScriptRunDialog.GetForm(My.MyProject.Forms).Text = strScriptFile
                Dim dlgResult As DialogResult = ScriptRunDialog.GetForm(My.MyProject.Forms).ShowDialog(Me)
                ' The dialog is disposed after it closes, and only then is the temp script
                ' deleted.
                ScriptRunDialog.GetForm(My.MyProject.Forms).Dispose()
                jnFunctions.jnDeleteFileName(strScriptFile)
            Catch ex As Exception
                Dim bolLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(398070) & ex.Message)
            End Try
        End If
    End Sub

    Private Sub MailFormatHTMLToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Assigning SelectedText replaces any selection, or inserts at the caret when nothing is
        ' selected. Convert.ToString on a menu item returns its Text, so the inserted line is the
        ' menu caption followed by the shared suffix.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub MailFormatTEXTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub BoldbToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Inserts a fixed resource string, not the menu caption, and adds no suffix.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398145)
    End Sub
    Private Sub ItalicsiToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398162)
    End Sub

    Private Sub ImageimgToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398179)
    End Sub

    Private Sub LinkaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398367)
    End Sub

    Private Sub BreakbrToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398523)
    End Sub

    Private Sub ParagraphpToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398536)
    End Sub

    Private Sub DTStampMailOnOrOffONToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub DTStampMailOnOrOffOFFToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub DTStampFTPOnOrOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub DTStampFTPOnOrOffOFFToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Unlike the similar handlers, this one passes the caption through SelfHolder1352.Format
        ' with resource 398559 and an empty string before appending the suffix.
        Me.TextBoxFileContents.SelectedText = SelfHolder1352.Format(Convert.ToString(sender), StringResources.GetString(398559), "") & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ZipOnFILEYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub ZipOnFILENOToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ZipPasswordToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub PDFFormFieldsScriptToolStripMenuItem17_Click(sender As Object, e As EventArgs)
        ' Inserting this item also changes the button caption, which makes the next button click
        ' take the edit-form-script branch.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
        Me.JnButtonHTMLPreviewOrEditFormScript.Text = strEditFormScriptButtonText
        ' Button visibility is set from a constant flag rather than being forced on.
        Me.JnButtonHTMLPreviewOrEditFormScript.Visible = IntConstants.GetFlag(97432) <> 0
    End Sub

    Private Sub ReturnReceiptRequestedYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue_Click(sender As Object, e As EventArgs)
        ' A resource prefix goes before the caption here, and an information box follows. The text
        ' is already in the editor before that box appears.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(398578) & Convert.ToString(sender) & StringResources.GetString(207922)
        jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(398934))
    End Sub

    Private Sub ToolStripMenuItemPreBatch_Click(sender As Object, e As EventArgs)
        ' Inserts a fixed header resource instead of the caption, leaving the editor to follow it
        ' with the pre-batch SQL items.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(399430)
    End Sub

    Private Sub ToolStripMenuItemRunSQLPreBatch_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemPostBatchHeader_Click(sender As Object, e As EventArgs)
        ' Inserts the post-batch header resource in the same way as the pre-batch header.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(399459)
    End Sub

    Private Sub ToolStripMenuItemRunSQLPostBatchGood_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub
    Private Sub ToolStripMenuItemRunSQLPostBatchBad_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemBrowseSQL1_Click(sender As Object, e As EventArgs)
        ' Inserts whatever PickScripts returns for resource 7613. If that value is empty, the
        ' current selection is cleared.
        Me.TextBoxFileContents.SelectedText = ScriptFilePicker.PickScripts(Me, StringResources.GetString(7613))
    End Sub

    Private Sub ToolStripMenuItemBrowseSQL2_Click(sender As Object, e As EventArgs)
        ' Behaves the same as the first browse item, with the same owner form and the same
        ' resource argument.
        Me.TextBoxFileContents.SelectedText = ScriptFilePicker.PickScripts(Me, StringResources.GetString(7613))
    End Sub

#End Region

End Class
