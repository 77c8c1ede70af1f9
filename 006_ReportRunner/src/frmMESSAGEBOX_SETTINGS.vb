' The Documentor's question window with a text box (frmMAIN.Documentor.vb, Add Reports): it shows a question, its
' title and buttons, and the user types the answer (the folder to document) into TextBoxMessage; the "don't show
' again" box is kept with it. ShowDialog(owner, settings) shows this window with the question, title and buttons of
' the settings window passed.
Public Class frmMESSAGEBOX_SETTINGS
    Inherits Form

    Public Enum ENUM_BUTTONS
        OK
        Yes_No_Cancel
    End Enum

    Public Enum ENUM_ICONS
        [Error]
        Reports_Database_Document_Any
        Reports_Database_Document_large
    End Enum

    Friend WithEvents LabelMessage As Label
    Friend WithEvents TextBoxMessage As TextBox
    Friend WithEvents CheckBoxDontshowthisdialogagain As CheckBox
    Friend WithEvents PanelButtons As FlowLayoutPanel

    Private ReadOnly m_strMessage As String = ""
    Private ReadOnly m_eButtons As ENUM_BUTTONS = ENUM_BUTTONS.OK

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal strMessage As String, ByVal strTitle As String, ByVal eButtons As ENUM_BUTTONS, ByVal eIcon As ENUM_ICONS, ByVal bShowTextBox As Boolean)
        Me.New()
        m_strMessage = strMessage
        m_eButtons = eButtons
        Me.Text = strTitle
        TextBoxMessage.Visible = bShowTextBox
    End Sub

    Private Sub InitializeComponent()
        Me.LabelMessage = New Label() With {.Dock = DockStyle.Top, .Height = 60}
        Me.TextBoxMessage = New TextBox() With {.Dock = DockStyle.Top}
        Me.CheckBoxDontshowthisdialogagain = New CheckBox() With {.Dock = DockStyle.Top, .Text = "Don't show this again"}
        Me.PanelButtons = New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        Me.SuspendLayout()
        Me.Controls.Add(Me.PanelButtons)
        Me.Controls.Add(Me.CheckBoxDontshowthisdialogagain)
        Me.Controls.Add(Me.TextBoxMessage)
        Me.Controls.Add(Me.LabelMessage)
        Me.ClientSize = New Size(480, 170)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmMESSAGEBOX_SETTINGS"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>Shows this window with the question, title and buttons of the settings window; the answer stays in TextBoxMessage.</summary>
    Public Overloads Function ShowDialog(ByVal oOwner As IWin32Window, ByVal oSettings As frmMESSAGEBOX_SETTINGS) As DialogResult
        Me.Text = oSettings.Text
        LabelMessage.Text = oSettings.m_strMessage
        TextBoxMessage.Visible = oSettings.TextBoxMessage.Visible
        PanelButtons.Controls.Clear()
        Dim eResults As DialogResult() = If(oSettings.m_eButtons = ENUM_BUTTONS.OK, New DialogResult() {DialogResult.OK}, New DialogResult() {DialogResult.Cancel, DialogResult.No, DialogResult.Yes})
        For Each eResult As DialogResult In eResults
            PanelButtons.Controls.Add(New Button() With {.Text = eResult.ToString(), .DialogResult = eResult})
        Next
        oSettings.Dispose()
        Return MyBase.ShowDialog(oOwner)
    End Function

End Class
