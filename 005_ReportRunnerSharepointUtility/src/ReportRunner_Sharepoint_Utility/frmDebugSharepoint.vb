' Holds a form's status display and four text fields for a site URL, folder and title and
' description properties, along with two empty INI path strings, an MSAL token object and a
' connection flag. Four helpers set the status labels' text and colours for busy, error, warning
' or success. Double-clicking the form clears the fields, but only in debug mode.
Namespace ReportRunner_Sharepoint_Utility
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Dim strJNRRINIDirectory As String = ""
    Dim strJNSharepointUtilityINILocation As String = ""
    Dim objKKClassMSALTokenSharepoint As New kkClassMSALTokenSharepoint()   'For Authentication
    ''' <summary>
    ''' Starts equal to the debug-mode setting, read once when the form is built.
    ''' </summary>
    Dim bIsConnected As Boolean = My.Settings.bDebugMode

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub


#Region " Progress Screen "

    Private Sub ShowBusy()
        Me.LabelPleaseWait.Visible = True
        Me.LabelRefreshing.Text = Enums.Constants.WAIT
        Me.LabelRefreshing.ForeColor = Color.Black
        Me.LabelDownLine.BackColor = Color.Black
        ' Only ShowBusy changes this label's visibility, so later states keep whatever it set
        ' here.
        Me.LabelRefreshing.Visible = My.Settings.bDebugMode
    End Sub
    Private Sub ShowError()
        ' Unlike ShowBusy, the please-wait label appears only in debug mode.
        Me.LabelPleaseWait.Visible = My.Settings.bDebugMode
        Me.LabelRefreshing.Text = Enums.Constants.ERROR_OCCURED
        Me.LabelRefreshing.ForeColor = Color.Red
        Me.LabelDownLine.BackColor = Color.Red
    End Sub
    Private Sub ShowWarning()
        Me.LabelPleaseWait.Visible = My.Settings.bDebugMode
        Me.LabelRefreshing.Text = Enums.Constants.WARNING
        Me.LabelRefreshing.ForeColor = Color.Yellow
        Me.LabelDownLine.BackColor = Color.Yellow
    End Sub
    Private Sub ShowSuccess()
        Me.LabelPleaseWait.Visible = My.Settings.bDebugMode
        Me.LabelRefreshing.Text = Enums.Constants.OK
        Me.LabelRefreshing.ForeColor = Color.Lime
        Me.LabelDownLine.BackColor = Color.Lime
    End Sub


#End Region

#Region "Form Load and Setup options "

    Private Sub frmDebugSharepoint_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        ' With debug mode off, a double-click does nothing.
        If My.Settings.bDebugMode Then
            TextBoxSiteURL.Text = ""
            TextBoxSiteFolder.Text = ""
            TextBoxTitleProperty.Text = ""
            TextBoxDescriptionProperty.Text = ""
        End If
    End Sub
#End Region
End Class
End Namespace
