' Part of the licensing form. It hides the credit-card registration tab and clears its label, and
' it reloads licensing information on refresh. If loading throws, the exception is reported and
' the registered-to label asks the user to retry.
Partial Public Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ResetRegistrationButtonsAndSettings()
        Me.JnLabelCreditCardPaymentEmailToNotAvailable.Text = ""
        Me.TabItemRegisterToCreditCard.Visible = False
    End Sub

    Private Sub JnButtonControlRefreshLicensingInformation_Click(sender As Object, e As EventArgs)
        ' Set before loading so LoadLicensingInformation runs with the flag on; it is never reset
        ' afterward, even when loading fails.
        My.Application.gbLicenseKeyFileMayBeReadOnly = True
        Try
            Call LoadLicensingInformation(Me)
        Catch ex As Exception
            ReportException(ex)
            Dim msg As String = GetTextForErrorMessageBox(L("Unable to refresh the license status information displayed on this screen. This is often the result of a power or internet outage. Try again when these conditions resolve."))
            Me.JnLabelRegisteredTo.Text = L("Unable to refresh screen. Try again.")
            Call SetTextForErrorMessageBox(msg)
        End Try
    End Sub

End Class
