' Designer code of the licensing window (frmLicensing2030): the controls its code uses, the ones its other files name
' and frmLicensing2030.Designer.vb does not declare among them, in a plain layout, with the handlers wired.
Partial Class frmLicensing2030

    ''' <summary>
    ''' Each control below stays Nothing until InitializeComponent creates it. All of them go into
    ''' one scrolling FlowLayoutPanel in the order of that AddRange list, so moving a control on
    ''' screen means changing its place in that list.
    ''' </summary>
    Friend WithEvents JnLabelRegisteredTo As System.Windows.Forms.Label
    Friend WithEvents JnLabelCreditCardPaymentEmailToNotAvailable As System.Windows.Forms.Label
    Friend WithEvents TabItemRegisterToCreditCard As System.Windows.Forms.Label
    Friend WithEvents ButtonLicenseActivate As DevComponents.DotNetBar.ButtonX
    ''' <summary>
    ''' When the window is shown modally, clicking this button closes it with DialogResult.OK.
    ''' ButtonXCancel2030 and JnButtonClose close it with DialogResult.Cancel in the same way.
    ''' </summary>
    Friend WithEvents ButtonX2030OK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonXCancel2030 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonXVerify2030 As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ToolTipStatusText As System.Windows.Forms.Label
    ''' <summary>
    ''' Two separate ctlUpgradeRenewCloud instances are created, so a change made to one does not
    ''' show on the other.
    ''' </summary>
    Friend WithEvents ctlUpgradeRenewCloud1 As ctlUpgradeRenewCloud
    Friend WithEvents UpgradeRenewCloudX2030 As ctlUpgradeRenewCloud
    Friend WithEvents LabelXHelpUpgradeBlink As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelExpireWhen As System.Windows.Forms.Label
    ''' <summary>
    ''' The LabelItem labels start with text taken from their names until other code sets it. For
    ''' example, LabelItem9 shows "Item9".
    ''' </summary>
    Friend WithEvents LabelItem1 As System.Windows.Forms.Label
    Friend WithEvents LabelItem2 As System.Windows.Forms.Label
    Friend WithEvents LabelItem3 As System.Windows.Forms.Label
    Friend WithEvents LabelItem9 As System.Windows.Forms.Label
    Friend WithEvents LabelItem10 As System.Windows.Forms.Label
    Friend WithEvents LabelItem11 As System.Windows.Forms.Label
    Friend WithEvents LabelItem12 As System.Windows.Forms.Label
    Friend WithEvents LabelItem17 As System.Windows.Forms.Label
    Friend WithEvents LabelItem18 As System.Windows.Forms.Label
    Friend WithEvents LabelItem19 As System.Windows.Forms.Label
    Friend WithEvents LabelItem20 As System.Windows.Forms.Label
    Friend WithEvents LabelItem21 As System.Windows.Forms.Label
    Friend WithEvents LabelItem22 As System.Windows.Forms.Label
    Friend WithEvents LabelItemViewerEdition As System.Windows.Forms.Label
    Friend WithEvents LabelItemViewerDesktopEdition As System.Windows.Forms.Label
    Friend WithEvents LabelItemViewerTerminalServerEdition As System.Windows.Forms.Label
    Friend WithEvents LabelItemDeveloperEdition As System.Windows.Forms.Label
    Friend WithEvents LabelItemBatchActivated As System.Windows.Forms.Label
    Friend WithEvents LabelItemPortNumber As System.Windows.Forms.Label
    Friend WithEvents LabelItemLocationOfTheRRApp As System.Windows.Forms.Label
    Friend WithEvents lblRRESActivated As System.Windows.Forms.Label
    Friend WithEvents CheckboxX2030SmallBusiness As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TextBoxXUserName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxXLicenseKey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxXAdministratorTest As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxXDateLastChecked As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnTextBoxControlEmergencyKey As System.Windows.Forms.TextBox
    Friend WithEvents LabelXLicenseFile As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' This field gets no new object. InitializeComponent points it at
    ''' JnButtonControlShowAllLicenseActivations, so both names mean one button, and handlers
    ''' attached through either name fire for the same clicks.
    ''' </summary>
    Friend WithEvents JnButtonControlShowLicensingHistory As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' InitializeComponent points this field at TextBoxXAdministratorTest, so both names mean the
    ''' same object and text written through one is read through the other.
    ''' </summary>
    Friend WithEvents JnTextBoxControlADMIN_PASSWORD As DevComponents.DotNetBar.Controls.TextBoxX

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelRRVStandard = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonDeactivateRRVDesktop = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxRegistrationKey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.jnButtonActivateRRVDesktop = New DevComponents.DotNetBar.ButtonX()
        Me.LabelLicenseMessage = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonRefreshLicensingInformation = New jnWindowsControlsLibrary.jnButtonControl()
        Me.PictureBoxViewer = New System.Windows.Forms.PictureBox()
        Me.PictureBoxEventServer = New System.Windows.Forms.PictureBox()
        Me.PictureBoxBatch = New System.Windows.Forms.PictureBox()
        Me.PictureBoxDocumentor = New System.Windows.Forms.PictureBox()
        Me.JnLabelRRBNumActivated = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelRRDNumActivated = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelRRENumActivated = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelRRVNumActivated = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelReportRunnerBatch = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelRRVTSActivated = New jnWindowsControlsLibrary.jnLabelControl()
        Me.PictureBoxViewerTS = New System.Windows.Forms.PictureBox()
        Me.jnButtonActivateRRVTS = New DevComponents.DotNetBar.ButtonX()
        Me.JnButtonDeactivateRRVTS = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelRRVTS = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonDeactivateRRB = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnButtonActivateRRB = New DevComponents.DotNetBar.ButtonX()
        Me.JnButtonPurchaseRRD = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonPurchaseRRVTS = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonPurchaseRRB = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonPurchaseRRES = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonPurchaseRRVDesktops = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelEnterpriseViewer = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelInfinityEdition = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelCompanyName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxXRenewalExpirationDate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelDeveloperEdition = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelBusyMessage = New System.Windows.Forms.Label()
        Me.JnLabelExpirationDays = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelActivatedRRES = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelActivatedRRVTS = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelActivatedRRB = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelActivatedRRD = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelActivatedRRV = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TimerToAutoCloseLicensingManager = New System.Windows.Forms.Timer(Me.components)
        Me.TextBoxMachineID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX1 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelMinimumVersionSupported = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonControlShowAllLicenseActivations = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlRequestAnEmergencyLicense = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlRequest45DayEvaluation = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3xx = New DevComponents.DotNetBar.LabelX()
        Me.JnLabelActivationsDoubled = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxLicensingAPIURL = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonConfigureProxy = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelRegisteredTo = New System.Windows.Forms.Label()
        Me.JnLabelCreditCardPaymentEmailToNotAvailable = New System.Windows.Forms.Label()
        Me.TabItemRegisterToCreditCard = New System.Windows.Forms.Label()
        Me.ButtonLicenseActivate = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX2030OK = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonXCancel2030 = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonXVerify2030 = New DevComponents.DotNetBar.ButtonX()
        Me.ToolTipStatusText = New System.Windows.Forms.Label()
        Me.ctlUpgradeRenewCloud1 = New ctlUpgradeRenewCloud()
        Me.UpgradeRenewCloudX2030 = New ctlUpgradeRenewCloud()
        Me.LabelXHelpUpgradeBlink = New DevComponents.DotNetBar.LabelX()
        Me.LabelExpireWhen = New System.Windows.Forms.Label()
        Me.LabelItem1 = New System.Windows.Forms.Label()
        Me.LabelItem2 = New System.Windows.Forms.Label()
        Me.LabelItem3 = New System.Windows.Forms.Label()
        Me.LabelItem9 = New System.Windows.Forms.Label()
        Me.LabelItem10 = New System.Windows.Forms.Label()
        Me.LabelItem11 = New System.Windows.Forms.Label()
        Me.LabelItem12 = New System.Windows.Forms.Label()
        Me.LabelItem17 = New System.Windows.Forms.Label()
        Me.LabelItem18 = New System.Windows.Forms.Label()
        Me.LabelItem19 = New System.Windows.Forms.Label()
        Me.LabelItem20 = New System.Windows.Forms.Label()
        Me.LabelItem21 = New System.Windows.Forms.Label()
        Me.LabelItem22 = New System.Windows.Forms.Label()
        Me.LabelItemViewerEdition = New System.Windows.Forms.Label()
        Me.LabelItemViewerDesktopEdition = New System.Windows.Forms.Label()
        Me.LabelItemViewerTerminalServerEdition = New System.Windows.Forms.Label()
        Me.LabelItemDeveloperEdition = New System.Windows.Forms.Label()
        Me.LabelItemBatchActivated = New System.Windows.Forms.Label()
        Me.LabelItemPortNumber = New System.Windows.Forms.Label()
        Me.LabelItemLocationOfTheRRApp = New System.Windows.Forms.Label()
        Me.lblRRESActivated = New System.Windows.Forms.Label()
        Me.CheckboxX2030SmallBusiness = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.TextBoxXUserName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXLicenseKey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXAdministratorTest = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXDateLastChecked = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnTextBoxControlEmergencyKey = New System.Windows.Forms.TextBox()
        Me.LabelXLicenseFile = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonControlShowLicensingHistory = Me.JnButtonControlShowAllLicenseActivations
        Me.JnTextBoxControlADMIN_PASSWORD = Me.TextBoxXAdministratorTest
        Dim flowControls As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .Padding = New Padding(6)}
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New Size(32, 32)
        Me.JnButtonClose.Name = "JnButtonClose"
        Me.JnButtonClose.Text = "Close"
        Me.JnButtonClose.AutoSize = True
        Me.JnLabelRRVStandard.Name = "JnLabelRRVStandard"
        Me.JnLabelRRVStandard.Text = "RRV Standard"
        Me.JnLabelRRVStandard.AutoSize = True
        Me.JnButtonDeactivateRRVDesktop.Name = "JnButtonDeactivateRRVDesktop"
        Me.JnButtonDeactivateRRVDesktop.Text = "Deactivate RRV Desktop"
        Me.JnButtonDeactivateRRVDesktop.AutoSize = True
        Me.TextBoxRegistrationKey.Name = "TextBoxRegistrationKey"
        Me.TextBoxRegistrationKey.Width = 220
        Me.jnButtonActivateRRVDesktop.Name = "jnButtonActivateRRVDesktop"
        Me.jnButtonActivateRRVDesktop.Text = "Activate RRV Desktop"
        Me.jnButtonActivateRRVDesktop.AutoSize = True
        Me.LabelLicenseMessage.Name = "LabelLicenseMessage"
        Me.LabelLicenseMessage.Text = "License Message"
        Me.LabelLicenseMessage.AutoSize = True
        Me.JnButtonRefreshLicensingInformation.Name = "JnButtonRefreshLicensingInformation"
        Me.JnButtonRefreshLicensingInformation.Text = "Refresh Licensing Information"
        Me.JnButtonRefreshLicensingInformation.AutoSize = True
        Me.PictureBoxViewer.Name = "PictureBoxViewer"
        Me.PictureBoxViewer.Size = New Size(32, 32)
        Me.PictureBoxEventServer.Name = "PictureBoxEventServer"
        Me.PictureBoxEventServer.Size = New Size(32, 32)
        Me.PictureBoxBatch.Name = "PictureBoxBatch"
        Me.PictureBoxBatch.Size = New Size(32, 32)
        Me.PictureBoxDocumentor.Name = "PictureBoxDocumentor"
        Me.PictureBoxDocumentor.Size = New Size(32, 32)
        Me.JnLabelRRBNumActivated.Name = "JnLabelRRBNumActivated"
        Me.JnLabelRRBNumActivated.Text = "RRB Num Activated"
        Me.JnLabelRRBNumActivated.AutoSize = True
        Me.JnLabelRRDNumActivated.Name = "JnLabelRRDNumActivated"
        Me.JnLabelRRDNumActivated.Text = "RRD Num Activated"
        Me.JnLabelRRDNumActivated.AutoSize = True
        Me.JnLabelRRENumActivated.Name = "JnLabelRRENumActivated"
        Me.JnLabelRRENumActivated.Text = "RRE Num Activated"
        Me.JnLabelRRENumActivated.AutoSize = True
        Me.JnLabelRRVNumActivated.Name = "JnLabelRRVNumActivated"
        Me.JnLabelRRVNumActivated.Text = "RRV Num Activated"
        Me.JnLabelRRVNumActivated.AutoSize = True
        Me.JnLabelControl3.Name = "JnLabelControl3"
        Me.JnLabelControl3.Text = "3"
        Me.JnLabelControl3.AutoSize = True
        Me.JnLabelControl2.Name = "JnLabelControl2"
        Me.JnLabelControl2.Text = "2"
        Me.JnLabelControl2.AutoSize = True
        Me.JnLabelReportRunnerBatch.Name = "JnLabelReportRunnerBatch"
        Me.JnLabelReportRunnerBatch.Text = "Report Runner Batch"
        Me.JnLabelReportRunnerBatch.AutoSize = True
        Me.JnLabelRRVTSActivated.Name = "JnLabelRRVTSActivated"
        Me.JnLabelRRVTSActivated.Text = "RRVTS Activated"
        Me.JnLabelRRVTSActivated.AutoSize = True
        Me.PictureBoxViewerTS.Name = "PictureBoxViewerTS"
        Me.PictureBoxViewerTS.Size = New Size(32, 32)
        Me.jnButtonActivateRRVTS.Name = "jnButtonActivateRRVTS"
        Me.jnButtonActivateRRVTS.Text = "Activate RRVTS"
        Me.jnButtonActivateRRVTS.AutoSize = True
        Me.JnButtonDeactivateRRVTS.Name = "JnButtonDeactivateRRVTS"
        Me.JnButtonDeactivateRRVTS.Text = "Deactivate RRVTS"
        Me.JnButtonDeactivateRRVTS.AutoSize = True
        Me.JnLabelRRVTS.Name = "JnLabelRRVTS"
        Me.JnLabelRRVTS.Text = "RRVTS"
        Me.JnLabelRRVTS.AutoSize = True
        Me.JnButtonDeactivateRRB.Name = "JnButtonDeactivateRRB"
        Me.JnButtonDeactivateRRB.Text = "Deactivate RRB"
        Me.JnButtonDeactivateRRB.AutoSize = True
        Me.jnButtonActivateRRB.Name = "jnButtonActivateRRB"
        Me.jnButtonActivateRRB.Text = "Activate RRB"
        Me.jnButtonActivateRRB.AutoSize = True
        Me.JnButtonPurchaseRRD.Name = "JnButtonPurchaseRRD"
        Me.JnButtonPurchaseRRD.Text = "Purchase RRD"
        Me.JnButtonPurchaseRRD.AutoSize = True
        Me.JnButtonPurchaseRRVTS.Name = "JnButtonPurchaseRRVTS"
        Me.JnButtonPurchaseRRVTS.Text = "Purchase RRVTS"
        Me.JnButtonPurchaseRRVTS.AutoSize = True
        Me.JnButtonPurchaseRRB.Name = "JnButtonPurchaseRRB"
        Me.JnButtonPurchaseRRB.Text = "Purchase RRB"
        Me.JnButtonPurchaseRRB.AutoSize = True
        Me.JnButtonPurchaseRRES.Name = "JnButtonPurchaseRRES"
        Me.JnButtonPurchaseRRES.Text = "Purchase RRES"
        Me.JnButtonPurchaseRRES.AutoSize = True
        Me.JnButtonPurchaseRRVDesktops.Name = "JnButtonPurchaseRRVDesktops"
        Me.JnButtonPurchaseRRVDesktops.Text = "Purchase RRV Desktops"
        Me.JnButtonPurchaseRRVDesktops.AutoSize = True
        Me.JnLabelEnterpriseViewer.Name = "JnLabelEnterpriseViewer"
        Me.JnLabelEnterpriseViewer.Text = "Enterprise Viewer"
        Me.JnLabelEnterpriseViewer.AutoSize = True
        Me.JnLabelInfinityEdition.Name = "JnLabelInfinityEdition"
        Me.JnLabelInfinityEdition.Text = "Infinity Edition"
        Me.JnLabelInfinityEdition.AutoSize = True
        Me.JnLabelCompanyName.Name = "JnLabelCompanyName"
        Me.JnLabelCompanyName.Text = "Company Name"
        Me.JnLabelCompanyName.AutoSize = True
        Me.TextBoxXRenewalExpirationDate.Name = "TextBoxXRenewalExpirationDate"
        Me.TextBoxXRenewalExpirationDate.Width = 220
        Me.JnLabelDeveloperEdition.Name = "JnLabelDeveloperEdition"
        Me.JnLabelDeveloperEdition.Text = "Developer Edition"
        Me.JnLabelDeveloperEdition.AutoSize = True
        Me.LabelBusyMessage.Name = "LabelBusyMessage"
        Me.LabelBusyMessage.Text = "Busy Message"
        Me.LabelBusyMessage.AutoSize = True
        Me.JnLabelExpirationDays.Name = "JnLabelExpirationDays"
        Me.JnLabelExpirationDays.Text = "Expiration Days"
        Me.JnLabelExpirationDays.AutoSize = True
        Me.JnLabelActivatedRRES.Name = "JnLabelActivatedRRES"
        Me.JnLabelActivatedRRES.Text = "Activated RRES"
        Me.JnLabelActivatedRRES.AutoSize = True
        Me.JnLabelActivatedRRVTS.Name = "JnLabelActivatedRRVTS"
        Me.JnLabelActivatedRRVTS.Text = "Activated RRVTS"
        Me.JnLabelActivatedRRVTS.AutoSize = True
        Me.JnLabelActivatedRRB.Name = "JnLabelActivatedRRB"
        Me.JnLabelActivatedRRB.Text = "Activated RRB"
        Me.JnLabelActivatedRRB.AutoSize = True
        Me.JnLabelActivatedRRD.Name = "JnLabelActivatedRRD"
        Me.JnLabelActivatedRRD.Text = "Activated RRD"
        Me.JnLabelActivatedRRD.AutoSize = True
        Me.JnLabelActivatedRRV.Name = "JnLabelActivatedRRV"
        Me.JnLabelActivatedRRV.Text = "Activated RRV"
        Me.JnLabelActivatedRRV.AutoSize = True
        Me.TextBoxMachineID.Name = "TextBoxMachineID"
        Me.TextBoxMachineID.Width = 220
        Me.TextBoxX1.Name = "TextBoxX1"
        Me.TextBoxX1.Width = 220
        Me.JnLabelMinimumVersionSupported.Name = "JnLabelMinimumVersionSupported"
        Me.JnLabelMinimumVersionSupported.Text = "Minimum Version Supported"
        Me.JnLabelMinimumVersionSupported.AutoSize = True
        Me.JnButtonControlShowAllLicenseActivations.Name = "JnButtonControlShowAllLicenseActivations"
        Me.JnButtonControlShowAllLicenseActivations.Text = "Show All License Activations"
        Me.JnButtonControlShowAllLicenseActivations.AutoSize = True
        Me.JnButtonControlRequestAnEmergencyLicense.Name = "JnButtonControlRequestAnEmergencyLicense"
        Me.JnButtonControlRequestAnEmergencyLicense.Text = "Request An Emergency License"
        Me.JnButtonControlRequestAnEmergencyLicense.AutoSize = True
        Me.JnButtonControlRequest45DayEvaluation.Name = "JnButtonControlRequest45DayEvaluation"
        Me.JnButtonControlRequest45DayEvaluation.Text = "Request45 Day Evaluation"
        Me.JnButtonControlRequest45DayEvaluation.AutoSize = True
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Text = "X2"
        Me.LabelX2.AutoSize = True
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Text = "X1"
        Me.LabelX1.AutoSize = True
        Me.LabelX3xx.Name = "LabelX3xx"
        Me.LabelX3xx.Text = "X3xx"
        Me.LabelX3xx.AutoSize = True
        Me.JnLabelActivationsDoubled.Name = "JnLabelActivationsDoubled"
        Me.JnLabelActivationsDoubled.Text = "Activations Doubled"
        Me.JnLabelActivationsDoubled.AutoSize = True
        Me.TextBoxLicensingAPIURL.Name = "TextBoxLicensingAPIURL"
        Me.TextBoxLicensingAPIURL.Width = 220
        Me.TextBoxX2.Name = "TextBoxX2"
        Me.TextBoxX2.Width = 220
        Me.JnButtonConfigureProxy.Name = "JnButtonConfigureProxy"
        Me.JnButtonConfigureProxy.Text = "Configure Proxy"
        Me.JnButtonConfigureProxy.AutoSize = True
        Me.JnLabelRegisteredTo.Name = "JnLabelRegisteredTo"
        Me.JnLabelRegisteredTo.Text = "Registered To"
        Me.JnLabelRegisteredTo.AutoSize = True
        Me.JnLabelCreditCardPaymentEmailToNotAvailable.Name = "JnLabelCreditCardPaymentEmailToNotAvailable"
        Me.JnLabelCreditCardPaymentEmailToNotAvailable.Text = "Credit Card Payment Email To Not Available"
        Me.JnLabelCreditCardPaymentEmailToNotAvailable.AutoSize = True
        Me.TabItemRegisterToCreditCard.Name = "TabItemRegisterToCreditCard"
        Me.TabItemRegisterToCreditCard.Text = "Tab Item Register To Credit Card"
        Me.TabItemRegisterToCreditCard.AutoSize = True
        Me.ButtonLicenseActivate.Name = "ButtonLicenseActivate"
        Me.ButtonLicenseActivate.Text = "License Activate"
        Me.ButtonLicenseActivate.AutoSize = True
        Me.ButtonX2030OK.Name = "ButtonX2030OK"
        Me.ButtonX2030OK.Text = "X2030 OK"
        Me.ButtonX2030OK.AutoSize = True
        Me.ButtonXCancel2030.Name = "ButtonXCancel2030"
        Me.ButtonXCancel2030.Text = "X Cancel2030"
        Me.ButtonXCancel2030.AutoSize = True
        Me.ButtonXVerify2030.Name = "ButtonXVerify2030"
        Me.ButtonXVerify2030.Text = "X Verify2030"
        Me.ButtonXVerify2030.AutoSize = True
        Me.ToolTipStatusText.Name = "ToolTipStatusText"
        Me.ToolTipStatusText.Text = "Tool Tip Status Text"
        Me.ToolTipStatusText.AutoSize = True
        Me.ctlUpgradeRenewCloud1.Name = "ctlUpgradeRenewCloud1"
        Me.UpgradeRenewCloudX2030.Name = "UpgradeRenewCloudX2030"
        Me.LabelXHelpUpgradeBlink.Name = "LabelXHelpUpgradeBlink"
        Me.LabelXHelpUpgradeBlink.Text = "X Help Upgrade Blink"
        Me.LabelXHelpUpgradeBlink.AutoSize = True
        Me.LabelExpireWhen.Name = "LabelExpireWhen"
        Me.LabelExpireWhen.Text = "Expire When"
        Me.LabelExpireWhen.AutoSize = True
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Item1"
        Me.LabelItem1.AutoSize = True
        Me.LabelItem2.Name = "LabelItem2"
        Me.LabelItem2.Text = "Item2"
        Me.LabelItem2.AutoSize = True
        Me.LabelItem3.Name = "LabelItem3"
        Me.LabelItem3.Text = "Item3"
        Me.LabelItem3.AutoSize = True
        Me.LabelItem9.Name = "LabelItem9"
        Me.LabelItem9.Text = "Item9"
        Me.LabelItem9.AutoSize = True
        Me.LabelItem10.Name = "LabelItem10"
        Me.LabelItem10.Text = "Item10"
        Me.LabelItem10.AutoSize = True
        Me.LabelItem11.Name = "LabelItem11"
        Me.LabelItem11.Text = "Item11"
        Me.LabelItem11.AutoSize = True
        Me.LabelItem12.Name = "LabelItem12"
        Me.LabelItem12.Text = "Item12"
        Me.LabelItem12.AutoSize = True
        Me.LabelItem17.Name = "LabelItem17"
        Me.LabelItem17.Text = "Item17"
        Me.LabelItem17.AutoSize = True
        Me.LabelItem18.Name = "LabelItem18"
        Me.LabelItem18.Text = "Item18"
        Me.LabelItem18.AutoSize = True
        Me.LabelItem19.Name = "LabelItem19"
        Me.LabelItem19.Text = "Item19"
        Me.LabelItem19.AutoSize = True
        Me.LabelItem20.Name = "LabelItem20"
        Me.LabelItem20.Text = "Item20"
        Me.LabelItem20.AutoSize = True
        Me.LabelItem21.Name = "LabelItem21"
        Me.LabelItem21.Text = "Item21"
        Me.LabelItem21.AutoSize = True
        Me.LabelItem22.Name = "LabelItem22"
        Me.LabelItem22.Text = "Item22"
        Me.LabelItem22.AutoSize = True
        Me.LabelItemViewerEdition.Name = "LabelItemViewerEdition"
        Me.LabelItemViewerEdition.Text = "Item Viewer Edition"
        Me.LabelItemViewerEdition.AutoSize = True
        Me.LabelItemViewerDesktopEdition.Name = "LabelItemViewerDesktopEdition"
        Me.LabelItemViewerDesktopEdition.Text = "Item Viewer Desktop Edition"
        Me.LabelItemViewerDesktopEdition.AutoSize = True
        Me.LabelItemViewerTerminalServerEdition.Name = "LabelItemViewerTerminalServerEdition"
        Me.LabelItemViewerTerminalServerEdition.Text = "Item Viewer Terminal Server Edition"
        Me.LabelItemViewerTerminalServerEdition.AutoSize = True
        Me.LabelItemDeveloperEdition.Name = "LabelItemDeveloperEdition"
        Me.LabelItemDeveloperEdition.Text = "Item Developer Edition"
        Me.LabelItemDeveloperEdition.AutoSize = True
        Me.LabelItemBatchActivated.Name = "LabelItemBatchActivated"
        Me.LabelItemBatchActivated.Text = "Item Batch Activated"
        Me.LabelItemBatchActivated.AutoSize = True
        Me.LabelItemPortNumber.Name = "LabelItemPortNumber"
        Me.LabelItemPortNumber.Text = "Item Port Number"
        Me.LabelItemPortNumber.AutoSize = True
        Me.LabelItemLocationOfTheRRApp.Name = "LabelItemLocationOfTheRRApp"
        Me.LabelItemLocationOfTheRRApp.Text = "Item Location Of The RR App"
        Me.LabelItemLocationOfTheRRApp.AutoSize = True
        Me.lblRRESActivated.Name = "lblRRESActivated"
        Me.lblRRESActivated.Text = "RRES Activated"
        Me.lblRRESActivated.AutoSize = True
        Me.CheckboxX2030SmallBusiness.Name = "CheckboxX2030SmallBusiness"
        Me.CheckboxX2030SmallBusiness.Text = "2030 Small Business"
        Me.CheckboxX2030SmallBusiness.AutoSize = True
        Me.TextBoxXUserName.Name = "TextBoxXUserName"
        Me.TextBoxXUserName.Width = 220
        Me.TextBoxXLicenseKey.Name = "TextBoxXLicenseKey"
        Me.TextBoxXLicenseKey.Width = 220
        Me.TextBoxXAdministratorTest.Name = "TextBoxXAdministratorTest"
        Me.TextBoxXAdministratorTest.Width = 220
        Me.TextBoxXDateLastChecked.Name = "TextBoxXDateLastChecked"
        Me.TextBoxXDateLastChecked.Width = 220
        Me.JnTextBoxControlEmergencyKey.Name = "JnTextBoxControlEmergencyKey"
        Me.JnTextBoxControlEmergencyKey.Width = 220
        Me.LabelXLicenseFile.Name = "LabelXLicenseFile"
        Me.LabelXLicenseFile.Text = "X License File"
        Me.LabelXLicenseFile.AutoSize = True
        Me.JnButtonClose.DialogResult = DialogResult.Cancel
        Me.ButtonX2030OK.DialogResult = DialogResult.OK
        Me.ButtonXCancel2030.DialogResult = DialogResult.Cancel
        Me.TimerToAutoCloseLicensingManager.Interval = 120000
        Me.LabelLicenseMessage.MaximumSize = New Size(700, 0)
        Me.LabelXLicenseFile.MaximumSize = New Size(700, 0)
        flowControls.Controls.AddRange(New Control() {Me.ReflectionImage1, Me.JnButtonClose, Me.JnLabelRRVStandard, Me.JnButtonDeactivateRRVDesktop, Me.TextBoxRegistrationKey, Me.jnButtonActivateRRVDesktop, Me.LabelLicenseMessage, Me.JnButtonRefreshLicensingInformation, Me.PictureBoxViewer, Me.PictureBoxEventServer, Me.PictureBoxBatch, Me.PictureBoxDocumentor, Me.JnLabelRRBNumActivated, Me.JnLabelRRDNumActivated, Me.JnLabelRRENumActivated, Me.JnLabelRRVNumActivated, Me.JnLabelControl3, Me.JnLabelControl2, Me.JnLabelReportRunnerBatch, Me.JnLabelRRVTSActivated, Me.PictureBoxViewerTS, Me.jnButtonActivateRRVTS, Me.JnButtonDeactivateRRVTS, Me.JnLabelRRVTS, Me.JnButtonDeactivateRRB, Me.jnButtonActivateRRB, Me.JnButtonPurchaseRRD, Me.JnButtonPurchaseRRVTS, Me.JnButtonPurchaseRRB, Me.JnButtonPurchaseRRES, Me.JnButtonPurchaseRRVDesktops, Me.JnLabelEnterpriseViewer, Me.JnLabelInfinityEdition, Me.JnLabelCompanyName, Me.TextBoxXRenewalExpirationDate, Me.JnLabelDeveloperEdition, Me.LabelBusyMessage, Me.JnLabelExpirationDays, Me.JnLabelActivatedRRES, Me.JnLabelActivatedRRVTS, Me.JnLabelActivatedRRB, Me.JnLabelActivatedRRD, Me.JnLabelActivatedRRV, Me.TextBoxMachineID, Me.TextBoxX1, Me.JnLabelMinimumVersionSupported, Me.JnButtonControlShowAllLicenseActivations, Me.JnButtonControlRequestAnEmergencyLicense, Me.JnButtonControlRequest45DayEvaluation, Me.LabelX2, Me.LabelX1, Me.LabelX3xx, Me.JnLabelActivationsDoubled, Me.TextBoxLicensingAPIURL, Me.TextBoxX2, Me.JnButtonConfigureProxy, Me.JnLabelRegisteredTo, Me.JnLabelCreditCardPaymentEmailToNotAvailable, Me.TabItemRegisterToCreditCard, Me.ButtonLicenseActivate, Me.ButtonX2030OK, Me.ButtonXCancel2030, Me.ButtonXVerify2030, Me.ToolTipStatusText, Me.ctlUpgradeRenewCloud1, Me.UpgradeRenewCloudX2030, Me.LabelXHelpUpgradeBlink, Me.LabelExpireWhen, Me.LabelItem1, Me.LabelItem2, Me.LabelItem3, Me.LabelItem9, Me.LabelItem10, Me.LabelItem11, Me.LabelItem12, Me.LabelItem17, Me.LabelItem18, Me.LabelItem19, Me.LabelItem20, Me.LabelItem21, Me.LabelItem22, Me.LabelItemViewerEdition, Me.LabelItemViewerDesktopEdition, Me.LabelItemViewerTerminalServerEdition, Me.LabelItemDeveloperEdition, Me.LabelItemBatchActivated, Me.LabelItemPortNumber, Me.LabelItemLocationOfTheRRApp, Me.lblRRESActivated, Me.CheckboxX2030SmallBusiness, Me.TextBoxXUserName, Me.TextBoxXLicenseKey, Me.TextBoxXAdministratorTest, Me.TextBoxXDateLastChecked, Me.JnTextBoxControlEmergencyKey, Me.LabelXLicenseFile})
        AddHandler Me.JnButtonRefreshLicensingInformation.Click, AddressOf JnButtonControlRefreshLicensingInformation_Click
        AddHandler Me.Activated, AddressOf frmLicensing2030_Activated
        AddHandler Me.jnButtonActivateRRVDesktop.Click, AddressOf jnButtonActivateRRVDesktop_Click
        AddHandler Me.JnButtonDeactivateRRVDesktop.Click, AddressOf JnButtonDeactivateRRVDesktop_Click
        AddHandler Me.jnButtonActivateRRVTS.Click, AddressOf jnButtonActivateRRVTS_Click
        AddHandler Me.JnButtonDeactivateRRVTS.Click, AddressOf JnButtonDeactivateRRVTS_Click
        AddHandler Me.jnButtonActivateRRB.Click, AddressOf jnButtonActivateRRB_Click
        AddHandler Me.JnButtonDeactivateRRB.Click, AddressOf JnButtonDeactivateRRB_Click
        AddHandler Me.JnButtonPurchaseRRVDesktops.Click, AddressOf JnButtonPurchaseRRVDesktops_Click
        AddHandler Me.JnButtonPurchaseRRVTS.Click, AddressOf JnButtonPurchaseRRVTS_Click
        AddHandler Me.JnButtonPurchaseRRB.Click, AddressOf JnButtonPurchaseRRB_Click
        AddHandler Me.JnButtonPurchaseRRD.Click, AddressOf JnButtonPurchaseRRD_Click
        AddHandler Me.JnButtonPurchaseRRES.Click, AddressOf JnButtonPurchaseRRES_Click
        AddHandler Me.TextBoxRegistrationKey.DoubleClick, AddressOf TextBoxRegistrationKey_DoubleClick
        AddHandler Me.TimerToAutoCloseLicensingManager.Tick, AddressOf TimerToAutoCloseLicensingManager_Tick
        Me.Controls.Add(flowControls)
        Me.ClientSize = New Size(780, 600)
        Me.Text = "Licensing"
    End Sub

End Class
