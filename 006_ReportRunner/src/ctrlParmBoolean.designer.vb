<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlParmBoolean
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlParmBoolean))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.OptNo = New System.Windows.Forms.RadioButton()
        Me.OptYes = New System.Windows.Forms.RadioButton()
        Me.chkInclude = New System.Windows.Forms.CheckBox()
        Me.SuperValidator1 = New DevComponents.DotNetBar.Validator.SuperValidator()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OptNo)
        Me.GroupBox1.Controls.Add(Me.OptYes)
        Me.GroupBox1.Controls.Add(Me.chkInclude)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(211, 27)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = ""
        '
        'OptNo
        '
        Me.OptNo.AutoSize = True
        Me.Highlighter1.SetHighlightOnFocus(Me.OptNo, True)
        Me.OptNo.Location = New System.Drawing.Point(129, 8)
        Me.OptNo.Name = "OptNo"
        Me.OptNo.Size = New System.Drawing.Size(75, 13)
        Me.OptNo.TabIndex = 0
        Me.OptNo.TabStop = True
        Me.OptNo.Text = "No"
        Me.OptNo.UseVisualStyleBackColor = True
        '
        'OptYes
        '
        Me.OptYes.AutoSize = True
        Me.Highlighter1.SetHighlightOnFocus(Me.OptYes, True)
        Me.OptYes.Location = New System.Drawing.Point(23, 8)
        Me.OptYes.Name = "OptYes"
        Me.OptYes.Size = New System.Drawing.Size(75, 13)
        Me.OptYes.TabIndex = 2
        Me.OptYes.TabStop = True
        Me.OptYes.Text = "Yes"
        Me.OptYes.UseVisualStyleBackColor = True
        '
        'chkInclude
        '
        Me.chkInclude.AutoSize = True
        Me.Highlighter1.SetHighlightOnFocus(Me.chkInclude, True)
        Me.chkInclude.Location = New System.Drawing.Point(3, 7)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.Size = New System.Drawing.Size(19, 16)
        Me.chkInclude.TabIndex = 9
        Me.chkInclude.Text = ""
        Me.chkInclude.UseVisualStyleBackColor = True
        '
        'SuperValidator1
        '
        Me.SuperValidator1.ContainerControl = Me
        Me.SuperValidator1.ErrorProvider = Me.ErrorProvider1
        Me.SuperValidator1.Highlighter = Me.Highlighter1
        Me.SuperValidator1.LicenseKey = ""
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.Green
        Me.Highlighter1.LicenseKey = ""
        '
        'ctrlParmBoolean
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctrlParmBoolean"
        Me.Size = New System.Drawing.Size(230, 50)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkInclude As CheckBox
    Friend WithEvents OptNo As RadioButton
    Friend WithEvents OptYes As RadioButton
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents SuperValidator1 As DevComponents.DotNetBar.Validator.SuperValidator
    Friend WithEvents ErrorProvider1 As ErrorProvider
End Class
