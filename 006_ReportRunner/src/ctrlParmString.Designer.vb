<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlParmString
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlParmString))
Me.GroupBox1 = New System.Windows.Forms.GroupBox
Me.cmdBrowse = New System.Windows.Forms.Button
Me.txtParm = New System.Windows.Forms.TextBox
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
Me.GroupBox1.Controls.Add(Me.cmdBrowse)
Me.GroupBox1.Controls.Add(Me.txtParm)
Me.GroupBox1.Controls.Add(Me.cboFrom)
Me.GroupBox1.Controls.Add(Me.chkInclude)
Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
Me.GroupBox1.Name = "GroupBox1"
Me.GroupBox1.Size = New System.Drawing.Size(513, 48)
Me.GroupBox1.TabIndex = 0
Me.GroupBox1.TabStop = False
Me.GroupBox1.Text = "String Parameter"
'
'cmdBrowse
'
Me.cmdBrowse.Location = New System.Drawing.Point(496, 16)
Me.cmdBrowse.Name = "cmdBrowse"
Me.cmdBrowse.Size = New System.Drawing.Size(16, 24)
Me.cmdBrowse.TabIndex = 4
Me.cmdBrowse.Text = "*"
Me.cmdBrowse.UseVisualStyleBackColor = True
'
'txtParm
'
Me.Highlighter1.SetHighlightOnFocus(Me.txtParm, True)
Me.txtParm.Location = New System.Drawing.Point(214, 19)
Me.txtParm.Name = "txtParm"
Me.txtParm.Size = New System.Drawing.Size(286, 20)
Me.txtParm.TabIndex = 3
'
'cboFrom
'
Me.cboFrom.FormattingEnabled = True
Me.Highlighter1.SetHighlightOnFocus(Me.cboFrom, True)
Me.cboFrom.Location = New System.Drawing.Point(32, 19)
Me.cboFrom.Name = "cboFrom"
Me.cboFrom.Size = New System.Drawing.Size(176, 21)
Me.cboFrom.TabIndex = 2
'
'chkInclude
'
Me.chkInclude.AutoSize = True
Me.Highlighter1.SetHighlightOnFocus(Me.chkInclude, True)
Me.chkInclude.Location = New System.Drawing.Point(16, 19)
Me.chkInclude.Name = "chkInclude"
Me.chkInclude.Size = New System.Drawing.Size(16, 16)
Me.chkInclude.TabIndex = 0
Me.chkInclude.Text = " "
Me.chkInclude.UseVisualStyleBackColor = True
'
'SuperValidator1
'
Me.SuperValidator1.ContainerControl = Me
Me.SuperValidator1.ErrorProvider = Me.ErrorProvider1
Me.SuperValidator1.Highlighter = Me.Highlighter1
Me.SuperValidator1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
'
'ErrorProvider1
'
Me.ErrorProvider1.ContainerControl = Me
Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
'
'Highlighter1
'
Me.Highlighter1.ContainerControl = Me
Me.Highlighter1.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.Blue
Me.Highlighter1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
'
'ctrlParmString
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.AutoScroll = True
Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
Me.Controls.Add(Me.GroupBox1)
Me.Name = "ctrlParmString"
Me.Size = New System.Drawing.Size(519, 53)
Me.GroupBox1.ResumeLayout(False)
Me.GroupBox1.PerformLayout()
CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)

End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtParm As System.Windows.Forms.TextBox
    Friend WithEvents cboFrom As System.Windows.Forms.ComboBox
    Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents SuperValidator1 As DevComponents.DotNetBar.Validator.SuperValidator
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

End Class
