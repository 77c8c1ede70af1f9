' Looks for "--" comments in the job's record selection text, which comes from the
' commented-selection helpers or from strRecordSelection, and logs a warning when one is found.
Option Compare Text

Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Data.SqlClient
Imports System.Math
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports jnCrossThreading3.jnCrossThreading
Imports System.Runtime.InteropServices
Imports jnWindowsControlsLibrary46

Partial Public Class frmJob
    Inherits Office2007Form

    Private Sub jnCheckForCommentsInRecordSelection()

        ' The field is updated on every call, before any branch.
        bRecordSelectionChecked = CheckBox277.Checked

        Dim bDebugPopups = chkPopupData.Checked
        Dim strContext As String = ""

        If jnIsValidCommentedRecordSelection(txtJobName.Text, , CheckBox277.Checked) Then
            strContext = jnGetValidCommentedRecordSelection(txtJobName.Text, , CheckBox277.Checked)
        Else
            Try
                strContext = strRecordSelection
            Catch ex As Exception
                ' If the read fails, an empty string is checked, so no warning follows.
                strContext = ""
                jnReportCaller()
            End Try
        End If
        ' Here we should test for the existence of "--" and if so, warn and abort
        If InStr(strContext, "--") Then
            jnLogEvent("Comments (--) are not allowed in Record Selections. Warning!")
            Dim bDebug = chkPopupData.Checked
            ' The popup appears only when chkPopupData is checked; the log entry is always
            ' written.
            If bDebug Then
                jnMessageBox(jnTranslate("Comments (--) are not allowed in Record Selections. Warning!"), "jnCheckForCommentsInRecordSelection - Problem")
            End If
            Exit Sub

        End If

    End Sub
End Class
