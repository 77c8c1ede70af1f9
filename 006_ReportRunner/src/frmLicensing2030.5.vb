' Part of the licensing form that shows whether RRES is activated: green text on pale green for
' yes, red on misty rose for no.
Partial Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub SetRRESActivatedOrNot(bActivated As Boolean)

        If bActivated Then
            lblRRESActivated.Text = "Yes, it is activated."
            lblRRESActivated.ForeColor = Color.FromArgb(0, 128, 0)
            lblRRESActivated.BackColor = Color.FromArgb(240, 255, 240)
            ' Returning early skips the not-activated styling below, so only one state is applied.
            Return
        End If

        lblRRESActivated.Text = "No, it is not activated."
        lblRRESActivated.ForeColor = Color.Red
        lblRRESActivated.BackColor = Color.MistyRose

    End Sub

    Private Sub frmLicensing2030_Activated(sender As Object, e As EventArgs)

        Dim bRRES As Boolean
        bRRES = ReportRunnerGlobal2030.common.CheckforRRES(False)

    End Sub

End Class
