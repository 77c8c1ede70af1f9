' Adds a new report to the reports list when the New button is clicked. Shared report fields are
' cleared, and the setup dialog is shown modally to fill them. A non-empty file name afterwards
' means the dialog was not cancelled. Those values then go into a new data-view row, which is
' saved through the grid before the list is reloaded from disk and the form fades back in.
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.DirectoryServices


Imports System.IO
Imports System.IO.Directory
Imports System.Drawing.Printing


Partial Public Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    Public WithEvents BindingSourceReports As System.Windows.Forms.BindingSource

    Private Sub JnButtonNew_Click(sender As Object, e As EventArgs) Handles JnButtonNew.Click

        Dim blnOnDoUpdateAll As Boolean = _PreventLog("On DoUpdateAll.")
        ' Clearing these first means an empty file name after the dialog signals a cancel, not
        ' values left over from an earlier run.
        strFileName = ""

        strDescription = ""
        strType = ""
        strName = ""
        strReportTags = ""

        _FadeOut(Me, jnFunctions.intOpacity)

        _FormReportsSet(_FormReportRunnerSetup,
                        kblnTurnOnGridInEdit:=False,
                        kblnAllowAutoSaveGrid:=False)

        _FormReportRunnerSetup.ShowDialog(Me)

        'REPORT FILE NAME CHECK IF FORM WAS CANCELED
        If strFileName <> "" Then

            Dim blnOnReportUpdate As Boolean = _PreventLog("On ReportUpdate.")


            ' A new row is added to the view for the report, so no current cell is needed and no
            ' existing report is touched.
            Dim drvNew As System.Data.DataRowView = jnDataView.AddNew()

            drvNew(_StringStripSpaces("strFileName")) = strFileName
            drvNew(_StringStripSpaces("strName")) = strName
            drvNew(_StringStripSpaces("strDescription")) = strDescription
            drvNew(_StringStripSpaces("strType")) = strType
            drvNew(_StringStripSpaces("strReportTags")) = strReportTags
            drvNew(_StringStripSpaces("dtDateAndTime")) = dtDateAndTime
            drvNew(_StringStripSpaces("dtDateAndTime")) = dtDateAndTime
            drvNew(_StringStripSpaces("Source")) = _StringStripSpaces("RemoteDiskDeployment")
            ' EndEdit commits the pending new row to its table so the save below includes it.
            drvNew.EndEdit()

            _DataGridViewSave(Me)


            ' Reloading from disk rebuilds the view after the save.
            _DataTableReloadReportsFromDisk(Me, jnDataView)

            Dim blnOnReportUpdated As Boolean = _PreventLog("On ReportUpdated.")

            Me.Enabled = True

        End If

        _FadeIn(Me, FadeInterval)

        _FormWaitClose(_FormReportRunnerWait)


        Dim blnOnJnButton_Click_End As Boolean = _PreventLog("On JnButton_Click_End.")

    End Sub


End Class
