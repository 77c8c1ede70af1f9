' A Windows form for tracking down client-side token and script problems. It collects debug text
' in a text box and reports state through a status label, a coloured group box and a picture box.
' It can also open debugging pages or text files outside the application. Four status helpers each
' set the label text, the label colour, the group box colour from user settings and the picture
' box visibility, so the last one called decides what is shown. On load the form may trigger the
' password button, then places its buttons relative to ReflectionImage2 before the shared layout
' helpers run.
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDebugTokens
    Inherits System.Windows.Forms.Form

    Friend strLogFileName As String = ""
    ''' <summary>
    ''' Read once when the form is constructed and never reassigned here, so later changes to the
    ''' setting are not seen by this field.
    ''' </summary>
    Private bIsConnected As Boolean = My.Settings.IsConnectedtoGaldeVelServer

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    ' This form/tool is primarily to help debug token/script issues on the client side. 
    Private Sub ShowBusy()

        Me.LabelPleaseWait.Text = "Please wait..."
        Me.LabelPleaseWait.ForeColor = Color.Blue
        Me.GroupBoxType.BackColor = My.Settings.InformationBackgroundColor
        Me.PictureBox1.Visible = False

    End Sub

    Private Sub ShowError()

        Me.PictureBox1.Visible = True
        Me.LabelPleaseWait.Text = "Error!"
        Me.LabelPleaseWait.ForeColor = Color.Red
        Me.GroupBoxType.BackColor = My.Settings.ErrorBackgroundColor

    End Sub


    Private Sub ShowWarning()

        Me.PictureBox1.Visible = True
        Me.LabelPleaseWait.Text = "Warning..."
        Me.LabelPleaseWait.ForeColor = Color.DarkOrange
        Me.GroupBoxType.BackColor = My.Settings.WarningBackgroundColor

    End Sub

    Private Sub ShowSuccess()

        Me.PictureBox1.Visible = True
        Me.LabelPleaseWait.Text = "Success."
        Me.LabelPleaseWait.ForeColor = Color.Green
        Me.GroupBoxType.BackColor = My.Settings.SuccessBackgroundColor

    End Sub

    Private Sub frmDebugTokens_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Dim bIsNetworkAvailable As Boolean = My.Computer.Network.IsAvailable
    End Sub

#Region "Debuging"

    Private Function kkVerifyFields() As Boolean

        If String.IsNullOrEmpty(Me.TextBoxDebug.Text) = True Then

            LogIt("No debug info present.")

            Me.LabelPleaseWait.Text = "Please retest and record debug info."
            ShowError()
            ' ShowError made the picture box visible, so it is hidden again here; this line must
            ' stay after that call.
            Me.PictureBox1.Visible = False
            ' True signals failure: the caller gets True only when the debug box is empty, and
            ' False when there is text to work with.
            Return True
        End If

        Return False

    End Function

    Private Sub ButtonClearDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearDebug.Click
        Me.TextBoxDebug.Text = ""
    End Sub

    Private Sub ShowDebugInfo(ByVal strMessage As String)

        ' Each message is appended after two line breaks, so even the first entry is preceded by a
        ' blank line. DoEvents lets the box repaint while a long operation is still running on the
        ' UI thread.
        Me.TextBoxDebug.Text = Me.TextBoxDebug.Text + vbCrLf + vbCrLf + strMessage

        My.Application.DoEvents()

    End Sub

    Private Sub jnOpenDebuggingURL(ByVal strURL As String, ByVal bIsTextFile As Boolean)
        Try

            ' This method uses the process resource class.
            If bIsTextFile = True Then
                ' Text files go straight to the shell, which opens them with their associated
                ' program.
                Process.Start(strURL)
            Else
                If My.Settings.GoogleChromeBrowserInstalled = True Or My.Settings.MozillaFireFoxBrowserInstalled = True Then
                    Try
                        ' If either browser setting is true, Chrome is tried first; if launching
                        ' it throws, the URL is handed to the default handler instead.
                        Dim proc As Process = Process.Start("chrome", strURL)
                    Catch ex As Exception
                        Process.Start(strURL)
                        Utilities.FlushMemory()
                    End Try
                Else
                    Process.Start(strURL)
                End If
            End If

        Catch Err As Exception
            Utilities.FlushMemory()
            MsgBox(Err.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
#End Region


    Private Sub frmDebugTokens_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        If String.IsNullOrEmpty(My.Settings.DebugTokenPassword) = True Then
            ' With no stored password, the show-password button's click handler runs as if the
            ' user had pressed it.
            Me.ButtonShowPassword.PerformClick()
        End If

        Me.ButtonClose.Left = Me.ReflectionImage2.Left - 25
        ' The division gives a Double that is converted to an Integer position. For example, with
        ' ReflectionImage2 at 500 and ButtonClose 80 wide, ButtonClose goes to 475 and
        ' ButtonClearDebug to 250 - 80 - 40 = 130.
        Me.ButtonClearDebug.Left = (Me.ReflectionImage2.Left / 2) - (Me.ButtonClose.Width) - 40

        Me.CorrectFormLocation(Me)
        Me.CorrectFormSize(Me)
        Me.SetupToolTips(Me, Me, Nothing)
        Me.SetScrollBars(Me, Me, Nothing)
    End Sub

    Private Sub ButtonClose_Click(sender As System.Object, e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub RadioButtonSMTPOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSMTPOnly.CheckedChanged
        ' The fields are filled only when this radio button becomes checked, not when it is
        ' cleared.
        If Me.RadioButtonSMTPOnly.Checked = True Then
            Me.TextBoxRedirectURI.Text = "" & Regex.Replace(Me.ProductName, "", "").ToLower()
            Me.TextBoxScope.Text = Me.LabelLocalHostURL.Text & "" & "POP3" & ""
            Me.TextBoxTokenFileName.Text = Me.LabelLocalHostURL.Text & "" & "IMAP" & ""
        End If
    End Sub

End Class
