' Connects a button click on the scheduler form to the
' ReportRunner.jnSchedulerInformationQuickReport call.
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Web.UI
Imports CrystalDecisions
Imports DevComponents.DotNetBar
Imports System.DirectoryServices.AccountManagement
Imports System.Drawing.Printing
Imports System.Timers

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs on the UI thread and waits for the report call to return, so the form cannot respond to
    ''' input until that call finishes.
    ''' </summary>
    Private Sub ButtonItemTaskSchedulerAnalysis_Click(sender As Object, e As EventArgs) Handles ButtonItemTaskSchedulerAnalysis.Click
        Dim result As Boolean = ReportRunner.jnSchedulerInformationQuickReport()
    End Sub

End Class
