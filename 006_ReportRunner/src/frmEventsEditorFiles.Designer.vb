<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventsEditorFiles
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventsEditorFiles))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxRuleName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelRuleName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxBatchTemplate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelBatch = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.TextBoxWatchThisFile = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelWatchFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.JnButtonBrowseBatchTemplate = New jnWindowsControlsLibrary.jnButtonControl()
        Me.RadioButtonDeleteFile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelOnOff = New DevComponents.DotNetBar.LabelX()
        Me.SwitchButtonEnableDisable = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.RadioButtonMoveFile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnButtonBrowseWatchFileName = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonBrowseMoveDirectory = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxMoveToDirectory = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelAfterBatch = New jnWindowsControlsLibrary.jnLabelControl()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowseDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.RadioButtonRenameFile = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(469, 70)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(469, 70)
        Me.Panel2.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.JnButtonCancel)
        Me.GroupBox1.Controls.Add(Me.JnButtonOK)
        Me.GroupBox1.Location = New System.Drawing.Point(-12, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(491, 50)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(382, 1)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(86, 71)
        Me.ReflectionImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ReflectionImage1.TabIndex = 23
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(392, 17)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(77, 23)
        Me.JnButtonCancel.TabIndex = 11
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.Location = New System.Drawing.Point(311, 17)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonOK.TabIndex = 9
        Me.JnButtonOK.Text = "OK"
        '
        'TextBoxRuleName
        '
        '
        '
        '
        Me.TextBoxRuleName.Border.Class = "TextBoxBorder"
        Me.TextBoxRuleName.Location = New System.Drawing.Point(133, 91)
        Me.TextBoxRuleName.Name = "TextBoxRuleName"
        Me.TextBoxRuleName.PreventEnterBeep = True
        Me.TextBoxRuleName.Size = New System.Drawing.Size(323, 20)
        Me.TextBoxRuleName.TabIndex = 31
        '
        'JnLabelRuleName
        '
        Me.JnLabelRuleName.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnLabelRuleName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnLabelRuleName.DialogResult = System.Windows.Forms.DialogResult.None
        Me.JnLabelRuleName.Location = New System.Drawing.Point(133, 75)
        Me.JnLabelRuleName.Name = "JnLabelRuleName"
        Me.JnLabelRuleName.Size = New System.Drawing.Size(86, 15)
        Me.JnLabelRuleName.TabIndex = 30
        Me.JnLabelRuleName.Text = "Rule Name:"
        '
        'TextBoxBatchTemplate
        '
        '
        '
        '
        Me.TextBoxBatchTemplate.Border.Class = "TextBoxBorder"
        Me.TextBoxBatchTemplate.Location = New System.Drawing.Point(133, 265)
        Me.TextBoxBatchTemplate.Name = "TextBoxBatchTemplate"
        Me.TextBoxBatchTemplate.PreventEnterBeep = True
        Me.TextBoxBatchTemplate.Size = New System.Drawing.Size(265, 20)
        Me.TextBoxBatchTemplate.TabIndex = 34
        '
        'JnLabelBatch
        '
        Me.JnLabelBatch.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnLabelBatch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnLabelBatch.DialogResult = System.Windows.Forms.DialogResult.None
        Me.JnLabelBatch.Location = New System.Drawing.Point(133, 249)
        Me.JnLabelBatch.Name = "JnLabelBatch"
        Me.JnLabelBatch.Size = New System.Drawing.Size(86, 15)
        Me.JnLabelBatch.TabIndex = 33
        Me.JnLabelBatch.Text = "Batch Template:"
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        '
        'TextBoxWatchThisFile
        '
        '
        '
        '
        Me.TextBoxWatchThisFile.Border.Class = "TextBoxBorder"
        Me.TextBoxWatchThisFile.Location = New System.Drawing.Point(133, 167)
        Me.TextBoxWatchThisFile.Name = "TextBoxWatchThisFile"
        Me.TextBoxWatchThisFile.PreventEnterBeep = True
        Me.TextBoxWatchThisFile.Size = New System.Drawing.Size(265, 20)
        Me.TextBoxWatchThisFile.TabIndex = 36
        '
        'JnLabelWatchFileName
        '
        Me.JnLabelWatchFileName.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnLabelWatchFileName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnLabelWatchFileName.DialogResult = System.Windows.Forms.DialogResult.None
        Me.JnLabelWatchFileName.Location = New System.Drawing.Point(133, 151)
        Me.JnLabelWatchFileName.Name = "JnLabelWatchFileName"
        Me.JnLabelWatchFileName.Size = New System.Drawing.Size(86, 15)
        Me.JnLabelWatchFileName.TabIndex = 35
        Me.JnLabelWatchFileName.Text = "Watch This File:"
        '
        'JnButtonBrowseBatchTemplate
        '
        Me.JnButtonBrowseBatchTemplate.Location = New System.Drawing.Point(403, 264)
        Me.JnButtonBrowseBatchTemplate.Name = "JnButtonBrowseBatchTemplate"
        Me.JnButtonBrowseBatchTemplate.Size = New System.Drawing.Size(53, 21)
        Me.JnButtonBrowseBatchTemplate.TabIndex = 37
        Me.JnButtonBrowseBatchTemplate.Text = "Browse"
        '
        'RadioButtonDeleteFile
        '
        '
        '
        '
        Me.RadioButtonDeleteFile.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonDeleteFile.BackgroundStyle.Class = ""
        Me.RadioButtonDeleteFile.Checked = True
        Me.RadioButtonDeleteFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RadioButtonDeleteFile.CheckValue = "Y"
        Me.RadioButtonDeleteFile.CheckVisible = False
        Me.RadioButtonDeleteFile.Location = New System.Drawing.Point(133, 301)
        Me.RadioButtonDeleteFile.Name = "RadioButtonDeleteFile"
        Me.RadioButtonDeleteFile.Size = New System.Drawing.Size(86, 31)
        Me.RadioButtonDeleteFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RadioButtonDeleteFile.TabIndex = 46
        Me.RadioButtonDeleteFile.Text = "Delete File"
        '
        'LabelOnOff
        '
        '
        '
        '
        Me.LabelOnOff.BackgroundStyle.Class = ""
        Me.LabelOnOff.Location = New System.Drawing.Point(133, 38)
        Me.LabelOnOff.Name = "LabelOnOff"
        Me.LabelOnOff.Size = New System.Drawing.Size(41, 14)
        Me.LabelOnOff.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelOnOff.TabIndex = 48
        Me.LabelOnOff.Text = "Enabled"
        '
        'SwitchButtonEnableDisable
        '
        '
        '
        '
        Me.SwitchButtonEnableDisable.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.SwitchButtonEnableDisable.BackgroundStyle.Class = ""
        Me.SwitchButtonEnableDisable.Location = New System.Drawing.Point(180, 34)
        Me.SwitchButtonEnableDisable.Name = "SwitchButtonEnableDisable"
        Me.SwitchButtonEnableDisable.Size = New System.Drawing.Size(61, 18)
        Me.SwitchButtonEnableDisable.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.SwitchButtonEnableDisable.SwitchBorderColor = System.Drawing.SystemColors.ControlDark
        Me.SwitchButtonEnableDisable.TabIndex = 47
        '
        'RadioButtonMoveFile
        '
        '
        '
        '
        Me.RadioButtonMoveFile.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonMoveFile.BackgroundStyle.Class = ""
        Me.RadioButtonMoveFile.CheckValue = "N"
        Me.RadioButtonMoveFile.CheckVisible = False
        Me.RadioButtonMoveFile.Location = New System.Drawing.Point(133, 338)
        Me.RadioButtonMoveFile.Name = "RadioButtonMoveFile"
        Me.RadioButtonMoveFile.Size = New System.Drawing.Size(133, 18)
        Me.RadioButtonMoveFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RadioButtonMoveFile.TabIndex = 50
        Me.RadioButtonMoveFile.Text = "Move Original File to:"
        '
        'JnButtonBrowseWatchFileName
        '
        Me.JnButtonBrowseWatchFileName.Location = New System.Drawing.Point(403, 166)
        Me.JnButtonBrowseWatchFileName.Name = "JnButtonBrowseWatchFileName"
        Me.JnButtonBrowseWatchFileName.Size = New System.Drawing.Size(53, 21)
        Me.JnButtonBrowseWatchFileName.TabIndex = 51
        Me.JnButtonBrowseWatchFileName.Text = "Browse"
        '
        'JnButtonBrowseMoveDirectory
        '
        Me.JnButtonBrowseMoveDirectory.Location = New System.Drawing.Point(402, 376)
        Me.JnButtonBrowseMoveDirectory.Name = "JnButtonBrowseMoveDirectory"
        Me.JnButtonBrowseMoveDirectory.Size = New System.Drawing.Size(53, 21)
        Me.JnButtonBrowseMoveDirectory.TabIndex = 55
        Me.JnButtonBrowseMoveDirectory.Text = "Browse"
        '
        'TextBoxMoveToDirectory
        '
        '
        '
        '
        Me.TextBoxMoveToDirectory.Border.Class = "TextBoxBorder"
        Me.TextBoxMoveToDirectory.Location = New System.Drawing.Point(132, 377)
        Me.TextBoxMoveToDirectory.Name = "TextBoxMoveToDirectory"
        Me.TextBoxMoveToDirectory.PreventEnterBeep = True
        Me.TextBoxMoveToDirectory.Size = New System.Drawing.Size(265, 20)
        Me.TextBoxMoveToDirectory.TabIndex = 54
        '
        'JnLabelAfterBatch
        '
        Me.JnLabelAfterBatch.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnLabelAfterBatch.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnLabelAfterBatch.DialogResult = System.Windows.Forms.DialogResult.None
        Me.JnLabelAfterBatch.Location = New System.Drawing.Point(13, 227)
        Me.JnLabelAfterBatch.Name = "JnLabelAfterBatch"
        Me.JnLabelAfterBatch.Size = New System.Drawing.Size(406, 15)
        Me.JnLabelAfterBatch.TabIndex = 59
        Me.JnLabelAfterBatch.Text = "After Executing Batch:"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "txt"
        Me.SaveFileDialog1.Title = "Select File"
        '
        'FolderBrowseDialog1
        '
        Me.FolderBrowseDialog1.Description = "Destination Folder"
        '
        'RadioButtonRenameFile
        '
        '
        '
        '
        Me.RadioButtonRenameFile.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonRenameFile.BackgroundStyle.Class = ""
        Me.RadioButtonRenameFile.Location = New System.Drawing.Point(289, 301)
        Me.RadioButtonRenameFile.Name = "RadioButtonRenameFile"
        Me.RadioButtonRenameFile.Size = New System.Drawing.Size(149, 31)
        Me.RadioButtonRenameFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.RadioButtonRenameFile.TabIndex = 70
        Me.RadioButtonRenameFile.Text = "Rename"
        '
        'frmEventsEditorFiles
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.JnButtonCancel
        Me.ClientSize = New System.Drawing.Size(469, 410)
        Me.Controls.Add(Me.RadioButtonRenameFile)
        Me.Controls.Add(Me.JnLabelAfterBatch)
        Me.Controls.Add(Me.JnButtonBrowseMoveDirectory)
        Me.Controls.Add(Me.TextBoxMoveToDirectory)
        Me.Controls.Add(Me.JnButtonBrowseWatchFileName)
        Me.Controls.Add(Me.RadioButtonMoveFile)
        Me.Controls.Add(Me.LabelOnOff)
        Me.Controls.Add(Me.SwitchButtonEnableDisable)
        Me.Controls.Add(Me.RadioButtonDeleteFile)
        Me.Controls.Add(Me.JnButtonBrowseBatchTemplate)
        Me.Controls.Add(Me.TextBoxWatchThisFile)
        Me.Controls.Add(Me.JnLabelWatchFileName)
        Me.Controls.Add(Me.TextBoxBatchTemplate)
        Me.Controls.Add(Me.JnLabelBatch)
        Me.Controls.Add(Me.TextBoxRuleName)
        Me.Controls.Add(Me.JnLabelRuleName)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmEventsEditorFiles"
        Me.Text = "Watch For File Rule"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxRuleName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelRuleName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxBatchTemplate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelBatch As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxWatchThisFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelWatchFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents JnButtonBrowseBatchTemplate As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents RadioButtonDeleteFile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents LabelOnOff As DevComponents.DotNetBar.LabelX
    Friend WithEvents SwitchButtonEnableDisable As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents RadioButtonMoveFile As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnButtonBrowseWatchFileName As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonBrowseMoveDirectory As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxMoveToDirectory As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelAfterBatch As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowseDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadioButtonRenameFile As DevComponents.DotNetBar.Controls.CheckBoxX
End Class
