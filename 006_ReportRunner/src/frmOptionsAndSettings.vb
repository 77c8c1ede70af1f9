' Partial options-and-settings form that declares its event-bound controls and a few state fields,
' builds its controls in the constructor, and releases its component container when disposed.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Windows.Forms
Imports ChilkatDotNet48
Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses on these controls attach event handlers automatically.
    ''' </summary>
    Friend WithEvents JnButtonOffice365AutoConfigure As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelEncryptionProtocol As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonControlGetToken As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonControlChooseJSON As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
    Friend WithEvents JnButtonResetWebPortalAuthorization As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxXWebPortalAuthorized As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelWebPortalAuthorized As jnWindowsControlsLibrary.jnLabelControl

    Private strLastButton As String = ""
    Private Const strFreeSMTPServerNotes As String = "Note: If you need an SMTP server, and you only have a few emails to send out per day, we are happy to set you up with a free smtpservice.example SMTP mail account. Just contact support, and let us know you need one, and we'll get you set up ASAP."
    Private strTestMailAccount As String = ""
    ''' <summary>
    ''' Evaluated once per instance, before the constructor body runs; it is True only when the
    ''' shared mode value is zero.
    ''' </summary>
    Friend bIsForViewer As Boolean = (CRViewer.Environment.gnOptionsAndSettingsMode = 0)

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base Dispose still runs if disposing the container throws.
        Try
            ' Container cleanup happens only on an explicit Dispose call and only when a container
            ' exists; a finalizer pass (disposing False) skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
