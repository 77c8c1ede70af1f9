Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Net.Mail
Imports Microsoft.Win32.TaskScheduler
Imports System.Security.Policy
Imports DevComponents.DotNetBar
Imports System.ComponentModel.Design
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Environment
Imports jnWindowsControlsLibrary46
Imports System.Collections.Generic
Imports System.Messaging

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private strBatchLogFileDirectory As String = ""
    Private strViewerLogFileDirectory As String = ""
    Private aArrayListGoodBadBatch As New ArrayList
    Private bArrayListGoodBadBatchLoaded As Boolean = Global.Singletons.ApplicationFlagReader.GetInt(9888) <> 0
    Private aArrayListGoodBadEventServer As New ArrayList
    Private bArrayListGoodBadEventServerLoaded As Boolean = Global.Singletons.ApplicationFlagReader.GetInt(9892) <> 0
    Private aArrayListGoodBadViewer As New ArrayList
    Private bArrayListGoodBadViewerLoaded As Boolean = Global.Singletons.ApplicationFlagReader.GetInt(9896) <> 0
    Private _Native As New NativeMethods
    Private _TotalReportRunnerProcessesRunning As Integer = Global.Singletons.ApplicationFlagReader.GetInt(9900)
End Class
