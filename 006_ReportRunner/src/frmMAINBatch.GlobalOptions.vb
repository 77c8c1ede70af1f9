' The Global Options dialog the Batch window opens (frmMAINBatch.GridAndGlobals.vb:71-90): it names the batch (LabelXBatchFile)
' and edits the batch's own settings file (<batch>.ini beside it), which the batch settings (jnINIBatch) read.
Imports System.IO

''' <summary>
''' Loads the settings file beside the batch named in LabelXBatchFile into the text box, and OK
''' writes it back. The label text must be set before the form loads, because Load works out the
''' .ini path from it. Cancel closes without writing.
''' </summary>
Friend Class frmBatchGlobalOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents LabelXBatchFile As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBoxSettings As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Public Sub New()
        LabelXBatchFile = New DevComponents.DotNetBar.LabelX()
        TextBoxSettings = New System.Windows.Forms.TextBox()
        ButtonOK = New System.Windows.Forms.Button()
        ButtonCancel = New System.Windows.Forms.Button()
        Dim panelButtons As New FlowLayoutPanel() With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        LabelXBatchFile.Dock = DockStyle.Top
        LabelXBatchFile.Height = 24
        TextBoxSettings.Multiline = True
        TextBoxSettings.ScrollBars = ScrollBars.Both
        TextBoxSettings.Dock = DockStyle.Fill
        ButtonOK.Text = "OK"
        ButtonCancel.Text = "Cancel"
        ' RightToLeft flow puts the first control, Cancel, at the far right, with OK to its left.
        panelButtons.Controls.AddRange(New Control() {ButtonCancel, ButtonOK})
        Controls.Add(TextBoxSettings)
        Controls.Add(panelButtons)
        Controls.Add(LabelXBatchFile)
        Text = "Global Options"
        ClientSize = New Size(560, 420)
        StartPosition = FormStartPosition.CenterParent
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
    End Sub

    Private ReadOnly Property SettingsFile As String
        Get
            ' A blank label gives an empty path, which Load and OK treat as no file.
            If Trim(LabelXBatchFile.Text) = "" Then Return ""
            ' "Daily.xml" becomes "Daily.ini", and a name without an extension gets ".ini"
            ' appended.
            Return Path.ChangeExtension(Trim(LabelXBatchFile.Text), ".ini")
        End Get
    End Property

    Private Sub frmBatchGlobalOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A missing file leaves the box empty, so OK then creates the file.
        TextBoxSettings.Enabled = SettingsFile <> ""
        If SettingsFile <> "" AndAlso File.Exists(SettingsFile) Then TextBoxSettings.Text = File.ReadAllText(SettingsFile)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The whole file is replaced by the box contents, and with no batch named the dialog still
        ' returns OK.
        If SettingsFile <> "" Then File.WriteAllText(SettingsFile, TextBoxSettings.Text)
        DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
