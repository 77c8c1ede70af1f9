<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlParmDateRange
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlParmDateRange))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblDash = New System.Windows.Forms.Label
        Me.cboThru = New System.Windows.Forms.ComboBox
        Me.dtThru = New System.Windows.Forms.DateTimePicker
        Me.dtFrom = New System.Windows.Forms.DateTimePicker
        Me.cboFrom = New System.Windows.Forms.ComboBox
        Me.chkInclude = New System.Windows.Forms.CheckBox
        Me.SuperValidator1 = New DevComponents.DotNetBar.Validator.SuperValidator
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblDash)
        Me.GroupBox1.Controls.Add(Me.cboThru)
        Me.GroupBox1.Controls.Add(Me.dtThru)
        Me.GroupBox1.Controls.Add(Me.dtFrom)
        Me.GroupBox1.Controls.Add(Me.cboFrom)
        Me.GroupBox1.Controls.Add(Me.chkInclude)
        Me.GroupBox1.Location = New System.Drawing.Point(140, 115)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(286, 100)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date Range (From - Thru)"
        '
        'lblDash
        '
        Me.lblDash.AutoSize = True
        Me.lblDash.Location = New System.Drawing.Point(261, 47)
        Me.lblDash.Name = "lblDash"
        Me.lblDash.Size = New System.Drawing.Size(14, 13)
        Me.lblDash.TabIndex = 3
        Me.lblDash.Text = "-"
        '
        'cboThru
        '
        Me.cboThru.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cboThru, True)
        Me.cboThru.Location = New System.Drawing.Point(20, 47)
        Me.cboThru.Name = "cboThru"
        Me.cboThru.Size = New System.Drawing.Size(83, 21)
        Me.cboThru.TabIndex = 8
        '
        'dtThru
        '
        Me.dtThru.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Highlighter1.SetHighlightOnFocus(Me.dtThru, True)
        Me.dtThru.Location = New System.Drawing.Point(104, 47)
        Me.dtThru.Name = "dtThru"
        Me.dtThru.Size = New System.Drawing.Size(151, 20)
        Me.dtThru.TabIndex = 7
        '
        'dtFrom
        '
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Highlighter1.SetHighlightOnFocus(Me.dtFrom, True)
        Me.dtFrom.Location = New System.Drawing.Point(104, 17)
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.Size = New System.Drawing.Size(151, 20)
        Me.dtFrom.TabIndex = 6
        '
        'cboFrom
        '
        Me.cboFrom.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cboFrom, True)
        Me.cboFrom.Location = New System.Drawing.Point(20, 17)
        Me.cboFrom.Name = "cboFrom"
        Me.cboFrom.Size = New System.Drawing.Size(83, 21)
        Me.cboFrom.TabIndex = 11
        '
        'chkInclude
        '
        Me.chkInclude.AutoSize = True
        Me.Highlighter1.SetHighlightOnFocus(Me.chkInclude, True)
        Me.chkInclude.Location = New System.Drawing.Point(19, 74)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.Size = New System.Drawing.Size(97, 17)
        Me.chkInclude.TabIndex = 10
        Me.chkInclude.Text = "Include Blank"
        Me.chkInclude.UseVisualStyleBackColor = True
        '
        'SuperValidator1
        '
        Me.SuperValidator1.ContainerControl = Me
        Me.SuperValidator1.ErrorProvider = Me.ErrorProvider1
        Me.SuperValidator1.Highlighter = Me.Highlighter1
        Me.SuperValidator1.LicenseKey = "YOUR-LICENSE-KEY"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.Red
        Me.Highlighter1.LicenseKey = "YOUR-LICENSE-KEY"
        '
        'ctrlParmDateRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctrlParmDateRange"
        Me.Size = New System.Drawing.Size(562, 333)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFrom As System.Windows.Forms.ComboBox
    Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDash As System.Windows.Forms.Label
    Friend WithEvents cboThru As System.Windows.Forms.ComboBox
    Friend WithEvents dtThru As System.Windows.Forms.DateTimePicker
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents SuperValidator1 As DevComponents.DotNetBar.Validator.SuperValidator
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
