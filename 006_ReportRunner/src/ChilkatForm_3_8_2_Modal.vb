' The progress windows of jnZip (ChilkatForm_3_8_2_Modal for interactive runs, ChilkatForm_2_8_3_Modal for
' command-line runs): a status line and the percentage of the archive written.
Friend Class ChilkatForm_3_8_2_Modal
    Inherits Form

    Friend WithEvents lblStatus As New Label
    Friend WithEvents prgProgress As New ProgressBar

    Public Sub New()
        Me.ClientSize = New Size(360, 70)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        lblStatus.SetBounds(12, 8, 336, 20)
        prgProgress.SetBounds(12, 34, 336, 22)
        Me.Controls.AddRange(New Control() {lblStatus, prgProgress})
    End Sub

    Friend Sub UpdateProgress(strStatus As String, intPercentDone As Integer)
        If Not Me.Visible Then Me.Show()
        lblStatus.Text = strStatus
        prgProgress.Value = Math.Max(0, Math.Min(100, intPercentDone))
        Me.Refresh()
    End Sub
End Class

Friend Class ChilkatForm_2_8_3_Modal
    Inherits ChilkatForm_3_8_2_Modal
End Class
