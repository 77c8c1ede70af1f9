' Reports progress of a SharePoint upload by changing two labels. Each Show method makes both
' labels visible, puts its status message in LabelRefreshing and the please-wait text from
' JNc004_GUI_Common in LabelPleaseWait. The busy message also comes from that helper, while the
' error, warning and success messages are fixed strings.
Imports System.IO
Imports System.Threading.Thread
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Dim strJNRRINIDirectory As String = ""
    Dim strJNSharepointUtilityINILocation As String = ""

    ''' <summary>
    ''' Created when the form is constructed, so each form holds its own instance.
    ''' </summary>
    Dim objJNClassSharepoint As jnClassSharepoint2018 = New jnClassSharepoint2018

    ''' <summary>
    ''' Starts False; no code here changes it.
    ''' </summary>
    Dim bIsConnected As Boolean = False

    Private components As System.ComponentModel.IContainer

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub ShowBusy()
        ' If(True, True, False) evaluates to True, so the label is always shown.
        Me.LabelRefreshing.Visible = If(True, True, False)
        ' A new JNc004_GUI_Common is made for each call, only to read one text.
        Me.LabelRefreshing.Text = New JNc004_GUI_Common().GetProcessingLabel
        Me.LabelPleaseWait.Text = New JNc004_GUI_Common().GetPleaseWait
        Me.LabelPleaseWait.Visible = If(True, True, False)
    End Sub
    Private Sub ShowError()
        Me.LabelRefreshing.Visible = If(True, True, False)
        Me.LabelRefreshing.Text = "Connection failed.  Check your ID and Password."
        Me.LabelPleaseWait.Text = New JNc004_GUI_Common().GetPleaseWait
        Me.LabelPleaseWait.Visible = If(True, True, False)
    End Sub
    Private Sub ShowWarning()
        Me.LabelRefreshing.Visible = If(True, True, False)
        Me.LabelRefreshing.Text = "Data is not complete or file not found.  Choose the file again"
        Me.LabelPleaseWait.Text = New JNc004_GUI_Common().GetPleaseWait
        Me.LabelPleaseWait.Visible = If(True, True, False)
    End Sub

    Private Sub ShowSuccess()
        Me.LabelRefreshing.Visible = If(True, True, False)
        Me.LabelRefreshing.Text = "Done Uploading.  Check the server"
        Me.LabelPleaseWait.Text = New JNc004_GUI_Common().GetPleaseWait
        Me.LabelPleaseWait.Visible = If(True, True, False)
    End Sub


    Private Sub frmDebugSharepoint_DoubleClick(sender As Object, e As System.EventArgs) Handles Me.DoubleClick
    End Sub
End Class
