<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelRRVStandard As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonDeactivateRRVDesktop As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxRegistrationKey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents jnButtonActivateRRVDesktop As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelLicenseMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonRefreshLicensingInformation As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents PictureBoxViewer As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxEventServer As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxBatch As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxDocumentor As System.Windows.Forms.PictureBox
    Friend WithEvents JnLabelRRBNumActivated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelRRDNumActivated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelRRENumActivated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelRRVNumActivated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelReportRunnerBatch As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelRRVTSActivated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents PictureBoxViewerTS As System.Windows.Forms.PictureBox
    Friend WithEvents jnButtonActivateRRVTS As DevComponents.DotNetBar.ButtonX
    Friend WithEvents JnButtonDeactivateRRVTS As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelRRVTS As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonDeactivateRRB As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents jnButtonActivateRRB As DevComponents.DotNetBar.ButtonX
    Friend WithEvents JnButtonPurchaseRRD As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPurchaseRRVTS As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPurchaseRRB As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPurchaseRRES As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPurchaseRRVDesktops As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelEnterpriseViewer As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelInfinityEdition As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBoxExpiration As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelCompanyName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxXRenewalExpirationDate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelDeveloperEdition As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelBusyMessage As System.Windows.Forms.Label
    Friend WithEvents JnLabelExpirationDays As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelActivatedRRES As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelActivatedRRVTS As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelActivatedRRB As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelActivatedRRD As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelActivatedRRV As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TimerToAutoCloseLicensingManager As System.Windows.Forms.Timer
    Friend WithEvents TextBoxMachineID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX1 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelMinimumVersionSupported As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonControlShowAllLicenseActivations As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonControlRequestAnEmergencyLicense As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonControlRequest45DayEvaluation As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3xx As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnLabelActivationsDoubled As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxLicensingAPIURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX2 As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnButtonConfigureProxy As jnWindowsControlsLibrary.jnButtonControl
End Class
