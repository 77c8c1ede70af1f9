Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.BitConverter
Imports System.Web
Imports Microsoft.Win32.TaskScheduler
Imports LogicNP.CryptoLib
Imports System.XML
Imports System.Linq.Enumerable
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.Windows.Forms
Imports System.Math
Imports DevComponents.DotNetBar.Schedule
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports AxHtmlEditor
Imports Microsoft.Ajax.Utilities
Imports Plugin
Imports jnKeysNet
Imports DataTable = System.Data.DataTable
Imports Color = System.Drawing.Color
Imports System.Security
Imports System.Net.Mime.MediaTypeNames
Imports DevComponents.WinForms
Imports DevComponents.Editors
Imports Report_Runner.Class_Report_Runner
Imports Report_Runner.Form_Utilities
Imports Report_Runner.JobsTable_Operations
Imports Report_Runner.Class_JobParameters
Imports Application = System.Windows.Forms.Application
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.ReportDefModel

Imports CrystalDecisions.Web
Imports Twilio.TwiML.Voice
Imports Twilio.Rest.Api.V2010.Account

Partial Public Class frmJob
    Inherits Office2007Form

#Region " Control Variables "

    ''' <summary>
    ''' With no access modifier this WithEvents field is Private, unlike the Friend controls beside
    ''' it.
    ''' </summary>
    WithEvents jnCrystalReportViewer As CrystalReportViewer
    ''' <summary>
    ''' Its field initializer creates this BindingSource, so every frmJob instance has its own one
    ''' from construction on, before any designer code runs. Being Public, code outside the form can
    ''' bind to it or replace it, and WithEvents lets Handles clauses attach to its events.
    ''' </summary>
    Public WithEvents jnBurstBindingSource As New BindingSource

#End Region

#Region " Form Control Events "

    ''' <summary>
    ''' The Handles clause wires this handler, not AddHandler, so the Cancel button must stay
    ''' declared WithEvents for the handler to run. The sender and e arguments are not used.
    ''' </summary>
    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        ' Set before CloseForm so the value is already recorded by the time the window closes and
        ' any code reading it afterwards sees "Cancel".
        strLastButton = "Cancel"

        ' Closing is the last step here, so any other work on cancel belongs above this call. The
        ' form passes itself, so CloseForm acts on this instance.
        Call CloseForm(Me)
    End Sub

#End Region

End Class
