' Designer code of the licensing history window (frmLicensing2030History): the controls its code uses, in a plain
' layout, with the handlers wired; the grid, its group and the status label are also named as its other files name them.
Partial Class frmLicensing2030History

    Friend WithEvents TextBoxMachineID As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' InitializeComponent points this and JnMetroGridNEW1 at DataGridViewX1, so both names reach
    ''' one grid and its context menu.
    ''' </summary>
    Friend WithEvents dgrvLicensing2030_LicensingHistory_DataGridView As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents JnMetroGridNEW1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents JNGroup1 As GroupBox
    ''' <summary>
    ''' InitializeComponent sets this to LabelLicenseMessage, so status text written here shows in
    ''' that label.
    ''' </summary>
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.DataGridViewX1 = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.CheckBoxBatch = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxViewerTerminalServer = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxViewerDesktops = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.RadioButtonOnlyThisMachine = New RadioButton()
        Me.RadioButtonExceptThisMachine = New RadioButton()
        Me.RadioButtonAllMachines = New RadioButton()
        Me.JnButtonControlRESET = New jnWindowsControlsLibrary.jnButtonControl()
        Me.PictureBox1 = New PictureBox()
        Me.JnButtonControlDEACTIVATE = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlExportFile = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlExportReport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelBusyMessage = New Label()
        Me.LabelLicenseMessage = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxMachineID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.dgrvLicensing2030_LicensingHistory_DataGridView = Me.DataGridViewX1
        Me.JnMetroGridNEW1 = Me.DataGridViewX1
        Me.lblStatus = Me.LabelLicenseMessage
        Dim flowControls As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .Padding = New Padding(6)}
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New Size(32, 32)
        Me.JnButtonClose.Name = "JnButtonClose"
        Me.JnButtonClose.Text = "Close"
        Me.JnButtonClose.AutoSize = True
        Me.DataGridViewX1.Name = "DataGridViewX1"
        Me.DataGridViewX1.Size = New Size(720, 300)
        Me.CheckBoxBatch.Name = "CheckBoxBatch"
        Me.CheckBoxBatch.Text = "Batch"
        Me.CheckBoxBatch.AutoSize = True
        Me.CheckBoxViewerTerminalServer.Name = "CheckBoxViewerTerminalServer"
        Me.CheckBoxViewerTerminalServer.Text = "Viewer Terminal Server"
        Me.CheckBoxViewerTerminalServer.AutoSize = True
        Me.CheckBoxViewerDesktops.Name = "CheckBoxViewerDesktops"
        Me.CheckBoxViewerDesktops.Text = "Viewer Desktops"
        Me.CheckBoxViewerDesktops.AutoSize = True
        Me.RadioButtonOnlyThisMachine.Name = "RadioButtonOnlyThisMachine"
        Me.RadioButtonOnlyThisMachine.Text = "Radio Button Only This Machine"
        Me.RadioButtonOnlyThisMachine.AutoSize = True
        Me.RadioButtonExceptThisMachine.Name = "RadioButtonExceptThisMachine"
        Me.RadioButtonExceptThisMachine.Text = "Radio Button Except This Machine"
        Me.RadioButtonExceptThisMachine.AutoSize = True
        Me.RadioButtonAllMachines.Name = "RadioButtonAllMachines"
        Me.RadioButtonAllMachines.Text = "Radio Button All Machines"
        Me.RadioButtonAllMachines.AutoSize = True
        Me.JnButtonControlRESET.Name = "JnButtonControlRESET"
        Me.JnButtonControlRESET.Text = "RESET"
        Me.JnButtonControlRESET.AutoSize = True
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New Size(32, 32)
        Me.JnButtonControlDEACTIVATE.Name = "JnButtonControlDEACTIVATE"
        Me.JnButtonControlDEACTIVATE.Text = "DEACTIVATE"
        Me.JnButtonControlDEACTIVATE.AutoSize = True
        Me.JnButtonControlExportFile.Name = "JnButtonControlExportFile"
        Me.JnButtonControlExportFile.Text = "Export File"
        Me.JnButtonControlExportFile.AutoSize = True
        Me.JnButtonControlExportReport.Name = "JnButtonControlExportReport"
        Me.JnButtonControlExportReport.Text = "Export Report"
        Me.JnButtonControlExportReport.AutoSize = True
        Me.LabelBusyMessage.Name = "LabelBusyMessage"
        Me.LabelBusyMessage.Text = "Busy Message"
        Me.LabelBusyMessage.AutoSize = True
        Me.LabelLicenseMessage.Name = "LabelLicenseMessage"
        Me.LabelLicenseMessage.Text = "License Message"
        Me.LabelLicenseMessage.AutoSize = True
        Me.TextBoxMachineID.Name = "TextBoxMachineID"
        Me.TextBoxMachineID.Width = 220
        Me.GroupBox1 = New GroupBox With {.Text = "Filter", .Size = New Size(720, 70)}
        Dim flowFilter As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        flowFilter.Controls.AddRange(New Control() {Me.CheckBoxViewerDesktops, Me.CheckBoxViewerTerminalServer, Me.CheckBoxBatch, Me.RadioButtonAllMachines, Me.RadioButtonExceptThisMachine, Me.RadioButtonOnlyThisMachine, Me.JnButtonControlRESET})
        Me.GroupBox1.Controls.Add(flowFilter)
        Me.JNGroup1 = Me.GroupBox1
        Me.ContextMenuStripForDataGrid = New ContextMenuStrip(Me.components)
        Me.QuickExportToolStripMenuItem = New ToolStripMenuItem("Quick export")
        Me.ToolStripSeparator2 = New ToolStripSeparator()
        Me.QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem = New ToolStripMenuItem("Export to text (delimited by |)")
        Me.ToolStripSeparator1 = New ToolStripSeparator()
        Me.DEACTIVATEToolStripMenuItem = New ToolStripMenuItem("DEACTIVATE")
        Me.ContextMenuStripForDataGrid.Items.AddRange(New ToolStripItem() {Me.QuickExportToolStripMenuItem, Me.ToolStripSeparator2, Me.QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem, Me.ToolStripSeparator1, Me.DEACTIVATEToolStripMenuItem})
        Me.DataGridViewX1.ContextMenuStrip = Me.ContextMenuStripForDataGrid
        Me.JnButtonClose.DialogResult = DialogResult.Cancel
        Me.RadioButtonAllMachines.Checked = True
        flowControls.Controls.Add(Me.GroupBox1)
        flowControls.Controls.AddRange(New Control() {Me.ReflectionImage1, Me.JnButtonClose, Me.DataGridViewX1, Me.PictureBox1, Me.JnButtonControlDEACTIVATE, Me.JnButtonControlExportFile, Me.JnButtonControlExportReport, Me.LabelBusyMessage, Me.LabelLicenseMessage, Me.TextBoxMachineID})
        AddHandler Me.Load, AddressOf frmLicensing2030History_Load
        AddHandler Me.DataGridViewX1.DoubleClick, AddressOf DataGridViewX1_DoubleClick
        AddHandler Me.CheckBoxViewerDesktops.CheckedChanged, AddressOf CheckBoxViewerDesktops_CheckedChanged
        AddHandler Me.CheckBoxViewerTerminalServer.CheckedChanged, AddressOf CheckBoxViewerTerminalServer_CheckedChanged
        AddHandler Me.CheckBoxBatch.CheckedChanged, AddressOf CheckBoxBatch_CheckedChanged
        AddHandler Me.RadioButtonAllMachines.CheckedChanged, AddressOf RadioButtonAllMachines_CheckedChanged
        AddHandler Me.RadioButtonExceptThisMachine.CheckedChanged, AddressOf RadioButtonExceptThisMachine_CheckedChanged
        AddHandler Me.RadioButtonOnlyThisMachine.CheckedChanged, AddressOf RadioButtonOnlyThisMachine_CheckedChanged
        AddHandler Me.JnButtonControlRESET.Click, AddressOf JnButtonControlRESET_Click
        AddHandler Me.QuickExportToolStripMenuItem.Click, AddressOf QuickExportToolStripMenuItem_Click
        AddHandler Me.QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem.Click, AddressOf QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem_Click
        AddHandler Me.DEACTIVATEToolStripMenuItem.Click, AddressOf DEACTIVATEToolStripMenuItem_Click
        AddHandler Me.JnButtonControlExportReport.Click, AddressOf JnButtonControlExportReport_Click
        AddHandler Me.JnButtonControlExportFile.Click, AddressOf JnButtonControlExportFile_Click
        AddHandler Me.JnButtonControlDEACTIVATE.Click, AddressOf JnButtonControlDEACTIVATE_Click
        Me.Controls.Add(flowControls)
        Me.ClientSize = New Size(760, 520)
        Me.Text = "Licensing history"
    End Sub

End Class
