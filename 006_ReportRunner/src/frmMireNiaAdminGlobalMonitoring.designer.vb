<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMireNiaAdminGlobalMonitoring
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMireNiaAdminGlobalMonitoring))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxConnectionString = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxGMIniData = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNDescription = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.TextBoxDBOSchema = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelTypeHelp1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonCreateTables = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEncryptConnection = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonTestSQLConnectionString = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ComboBoxBatchOrViewer = New System.Windows.Forms.ComboBox()
        Me.JnLabelBatchOrViewer = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonRecreateDashboardTable = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(730, 75)
        Me.Panel1.TabIndex = 4
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(16, 8)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(62, 58)
        Me.ReflectionImage1.TabIndex = 0
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonCancel.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2010
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(666, 22)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(52, 32)
        Me.JnButtonCancel.SubItemsExpandWidth = 14
        Me.JnButtonCancel.TabIndex = 2
        Me.JnButtonCancel.Text = "&Close"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 99)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 262)
        Me.Panel2.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.JnButtonRecreateDashboardTable)
        Me.GroupBox1.Controls.Add(Me.TextBoxConnectionString)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNFileName)
        Me.GroupBox1.Controls.Add(Me.TextBoxGMIniData)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNDescription)
        Me.GroupBox1.Controls.Add(Me.TextBoxDBOSchema)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNName)
        Me.GroupBox1.Controls.Add(Me.JnLabelTypeHelp1)
        Me.GroupBox1.Controls.Add(Me.JnButtonCreateTables)
        Me.GroupBox1.Controls.Add(Me.JnButtonEncryptConnection)
        Me.GroupBox1.Controls.Add(Me.JnButtonTestSQLConnectionString)
        Me.GroupBox1.Controls.Add(Me.ComboBoxBatchOrViewer)
        Me.GroupBox1.Controls.Add(Me.JnLabelBatchOrViewer)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(711, 218)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Global Monitoring"
        '
        'TextBoxConnectionString
        '
        '
        '
        '
        Me.TextBoxConnectionString.Border.Class = "TextBoxBorder"
        Me.TextBoxConnectionString.Location = New System.Drawing.Point(144, 130)
        Me.TextBoxConnectionString.Name = "TextBoxConnectionString"
        Me.TextBoxConnectionString.Size = New System.Drawing.Size(557, 20)
        Me.TextBoxConnectionString.TabIndex = 2
        '
        'JnLabelJNFileName
        '
        Me.JnLabelJNFileName.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.JnLabelJNFileName.Location = New System.Drawing.Point(35, 180)
        Me.JnLabelJNFileName.Name = "JnLabelJNFileName"
        Me.JnLabelJNFileName.Size = New System.Drawing.Size(174, 17)
        Me.JnLabelJNFileName.SubItemsExpandWidth = 24
        Me.JnLabelJNFileName.TabIndex = 56
        Me.JnLabelJNFileName.Text = "GM INI File: (global_monitoring.ini)"
        '
        'TextBoxGMIniData
        '
        '
        '
        '
        Me.TextBoxGMIniData.Border.Class = "TextBoxBorder"
        Me.TextBoxGMIniData.Location = New System.Drawing.Point(216, 178)
        Me.TextBoxGMIniData.Name = "TextBoxGMIniData"
        Me.TextBoxGMIniData.ReadOnly = True
        Me.TextBoxGMIniData.Size = New System.Drawing.Size(485, 20)
        Me.TextBoxGMIniData.TabIndex = 55
        '
        'JnLabelJNDescription
        '
        Me.JnLabelJNDescription.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.JnLabelJNDescription.Location = New System.Drawing.Point(17, 156)
        Me.JnLabelJNDescription.Name = "JnLabelJNDescription"
        Me.JnLabelJNDescription.Size = New System.Drawing.Size(189, 17)
        Me.JnLabelJNDescription.SubItemsExpandWidth = 24
        Me.JnLabelJNDescription.TabIndex = 54
        Me.JnLabelJNDescription.Text = "GM Database Name:"
        '
        'TextBoxDBOSchema
        '
        '
        '
        '
        Me.TextBoxDBOSchema.Border.Class = "TextBoxBorder"
        Me.TextBoxDBOSchema.Location = New System.Drawing.Point(144, 102)
        Me.TextBoxDBOSchema.Name = "TextBoxDBOSchema"
        Me.TextBoxDBOSchema.ReadOnly = True
        Me.TextBoxDBOSchema.Size = New System.Drawing.Size(557, 20)
        Me.TextBoxDBOSchema.TabIndex = 1
        '
        'JnLabelJNName
        '
        Me.JnLabelJNName.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.JnLabelJNName.Location = New System.Drawing.Point(32, 105)
        Me.JnLabelJNName.Name = "JnLabelJNName"
        Me.JnLabelJNName.Size = New System.Drawing.Size(111, 17)
        Me.JnLabelJNName.SubItemsExpandWidth = 24
        Me.JnLabelJNName.TabIndex = 52
        Me.JnLabelJNName.Text = "DB Owner:"
        '
        'JnLabelTypeHelp1
        '
        Me.JnLabelTypeHelp1.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.JnLabelTypeHelp1.Location = New System.Drawing.Point(43, 132)
        Me.JnLabelTypeHelp1.Name = "JnLabelTypeHelp1"
        Me.JnLabelTypeHelp1.Size = New System.Drawing.Size(163, 17)
        Me.JnLabelTypeHelp1.SubItemsExpandWidth = 24
        Me.JnLabelTypeHelp1.TabIndex = 51
        Me.JnLabelTypeHelp1.Text = "Connection String:"
        '
        'JnButtonCreateTables
        '
        Me.JnButtonCreateTables.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCreateTables.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2010
        Me.JnButtonCreateTables.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonCreateTables.Location = New System.Drawing.Point(214, 24)
        Me.JnButtonCreateTables.Name = "JnButtonCreateTables"
        Me.JnButtonCreateTables.Size = New System.Drawing.Size(198, 32)
        Me.JnButtonCreateTables.SubItemsExpandWidth = 14
        Me.JnButtonCreateTables.TabIndex = 0
        Me.JnButtonCreateTables.Text = "Create Database Tables"
        '
        'JnButtonEncryptConnection
        '
        Me.JnButtonEncryptConnection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonEncryptConnection.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2010
        Me.JnButtonEncryptConnection.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonEncryptConnection.Location = New System.Drawing.Point(558, 153)
        Me.JnButtonEncryptConnection.Name = "JnButtonEncryptConnection"
        Me.JnButtonEncryptConnection.Size = New System.Drawing.Size(143, 19)
        Me.JnButtonEncryptConnection.SubItemsExpandWidth = 14
        Me.JnButtonEncryptConnection.TabIndex = 4
        Me.JnButtonEncryptConnection.Text = "Encrypt Connection"
        '
        'JnButtonTestSQLConnectionString
        '
        Me.JnButtonTestSQLConnectionString.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonTestSQLConnectionString.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2010
        Me.JnButtonTestSQLConnectionString.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonTestSQLConnectionString.Location = New System.Drawing.Point(557, 72)
        Me.JnButtonTestSQLConnectionString.Name = "JnButtonTestSQLConnectionString"
        Me.JnButtonTestSQLConnectionString.Size = New System.Drawing.Size(142, 19)
        Me.JnButtonTestSQLConnectionString.SubItemsExpandWidth = 14
        Me.JnButtonTestSQLConnectionString.TabIndex = 40
        Me.JnButtonTestSQLConnectionString.Text = "Test SQL Connection"
        '
        'ComboBoxBatchOrViewer
        '
        Me.ComboBoxBatchOrViewer.FormattingEnabled = True
        Me.ComboBoxBatchOrViewer.Items.AddRange(New Object() {"Stand-alone Batch DIY Reports (Use Direct Connection)", "Report Viewer Reports (Requires an existing SQL Designer connection)", "Report Runner Reports (Supports existing connections OR creates new ones)"})
        Me.ComboBoxBatchOrViewer.Location = New System.Drawing.Point(312, 74)
        Me.ComboBoxBatchOrViewer.Name = "ComboBoxBatchOrViewer"
        Me.ComboBoxBatchOrViewer.Size = New System.Drawing.Size(237, 21)
        Me.ComboBoxBatchOrViewer.TabIndex = 43
        '
        'JnLabelBatchOrViewer
        '
        Me.JnLabelBatchOrViewer.AccessibleRole = System.Windows.Forms.AccessibleRole.StaticText
        Me.JnLabelBatchOrViewer.Location = New System.Drawing.Point(165, 76)
        Me.JnLabelBatchOrViewer.Name = "JnLabelBatchOrViewer"
        Me.JnLabelBatchOrViewer.Size = New System.Drawing.Size(139, 17)
        Me.JnLabelBatchOrViewer.SubItemsExpandWidth = 24
        Me.JnLabelBatchOrViewer.TabIndex = 42
        Me.JnLabelBatchOrViewer.Text = "Batch Type:"
        '
        'JnButtonRecreateDashboardTable
        '
        Me.JnButtonRecreateDashboardTable.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonRecreateDashboardTable.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2010
        Me.JnButtonRecreateDashboardTable.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonRecreateDashboardTable.Location = New System.Drawing.Point(214, 50)
        Me.JnButtonRecreateDashboardTable.Name = "JnButtonRecreateDashboardTable"
        Me.JnButtonRecreateDashboardTable.Size = New System.Drawing.Size(198, 19)
        Me.JnButtonRecreateDashboardTable.SubItemsExpandWidth = 14
        Me.JnButtonRecreateDashboardTable.TabIndex = 57
        Me.JnButtonRecreateDashboardTable.Text = "Recreate Dashboard Table"
        '
        'frmMireNiaAdminGlobalMonitoring
        '
        Me.AcceptButton = Me.JnButtonCancel
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.JnButtonCancel
        Me.ClientSize = New System.Drawing.Size(730, 361)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMireNiaAdminGlobalMonitoring"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Global Monitoring Management"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxConnectionString As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxGMIniData As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNDescription As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxDBOSchema As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelTypeHelp1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonCreateTables As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEncryptConnection As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonTestSQLConnectionString As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ComboBoxBatchOrViewer As System.Windows.Forms.ComboBox
    Friend WithEvents JnLabelBatchOrViewer As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonRecreateDashboardTable As jnWindowsControlsLibrary.jnButtonControl
End Class
