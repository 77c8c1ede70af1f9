<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlParmStringRange
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctrlParmStringRange))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboFrom = New System.Windows.Forms.ComboBox()
        Me.chkInclude = New System.Windows.Forms.CheckBox()
        Me.lblDash = New System.Windows.Forms.Label()
        Me.cboThru = New System.Windows.Forms.ComboBox()
        Me.cmdThru = New System.Windows.Forms.Button()
        Me.cmdFrom = New System.Windows.Forms.Button()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.SuperValidator1 = New DevComponents.DotNetBar.Validator.SuperValidator()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.Controls.Add(Me.cboFrom)
        Me.GroupBox1.Controls.Add(Me.chkInclude)
        Me.GroupBox1.Controls.Add(Me.lblDash)
        Me.GroupBox1.Controls.Add(Me.cboThru)
        Me.GroupBox1.Controls.Add(Me.cmdThru)
        Me.GroupBox1.Controls.Add(Me.cmdFrom)
        Me.GroupBox1.Controls.Add(Me.txtTo)
        Me.GroupBox1.Controls.Add(Me.txtFrom)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(372, 69)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'cboFrom
        '
        Me.cboFrom.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cboFrom, True)
        Me.cboFrom.Location = New System.Drawing.Point(38, 11)
        Me.cboFrom.Name = "cboFrom"
        Me.cboFrom.Size = New System.Drawing.Size(259, 21)
        Me.cboFrom.TabIndex = 0
        '
        'chkInclude
        '
        Me.chkInclude.AutoSize = True
        Me.Highlighter1.SetHighlightOnFocus(Me.chkInclude, True)
        Me.chkInclude.Location = New System.Drawing.Point(305, 42)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.Size = New System.Drawing.Size(48, 16)
        Me.chkInclude.TabIndex = 8
        Me.chkInclude.Text = "Incl"
        Me.chkInclude.UseVisualStyleBackColor = True
        '
        'lblDash
        '
        Me.lblDash.AutoSize = True
        Me.lblDash.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblDash.Location = New System.Drawing.Point(354, 14)
        Me.lblDash.Name = "lblDash"
        Me.lblDash.Size = New System.Drawing.Size(14, 24)
        Me.lblDash.TabIndex = 4
        Me.lblDash.Text = "-"
        Me.lblDash.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cboThru
        '
        Me.cboThru.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.cboThru, True)
        Me.cboThru.Location = New System.Drawing.Point(38, 38)
        Me.cboThru.Name = "cboThru"
        Me.cboThru.Size = New System.Drawing.Size(259, 21)
        Me.cboThru.TabIndex = 1
        '
        'cmdThru
        '
        Me.cmdThru.Image = Global.Report_Runner.My.Resources.Resources.Arrow_Right_Small
        Me.cmdThru.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdThru.Location = New System.Drawing.Point(10, 38)
        Me.cmdThru.Name = "cmdThru"
        Me.cmdThru.Size = New System.Drawing.Size(21, 20)
        Me.cmdThru.TabIndex = 3
        Me.cmdThru.UseVisualStyleBackColor = True
        '
        'cmdFrom
        '
        Me.cmdFrom.Image = Global.Report_Runner.My.Resources.Resources.Arrow_Right_Small
        Me.cmdFrom.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdFrom.Location = New System.Drawing.Point(10, 10)
        Me.cmdFrom.Name = "cmdFrom"
        Me.cmdFrom.Size = New System.Drawing.Size(21, 20)
        Me.cmdFrom.TabIndex = 2
        Me.cmdFrom.UseVisualStyleBackColor = True
        '
        'txtTo
        '
        Me.Highlighter1.SetHighlightOnFocus(Me.txtTo, True)
        Me.txtTo.Location = New System.Drawing.Point(234, 39)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(63, 20)
        Me.txtTo.TabIndex = 6
        '
        'txtFrom
        '
        Me.Highlighter1.SetHighlightOnFocus(Me.txtFrom, True)
        Me.txtFrom.Location = New System.Drawing.Point(234, 11)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(63, 20)
        Me.txtFrom.TabIndex = 5
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.Blue
        Me.Highlighter1.LicenseKey = "DOTNETBAR-LICENSE-KEY"
        '
        'SuperValidator1
        '
        Me.SuperValidator1.ContainerControl = Me
        Me.SuperValidator1.ErrorProvider = Me.ErrorProvider1
        Me.SuperValidator1.Highlighter = Me.Highlighter1
        Me.SuperValidator1.LicenseKey = "DOTNETBAR-LICENSE-KEY"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'ctrlParmStringRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctrlParmStringRange"
        Me.Size = New System.Drawing.Size(372, 69)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboFrom As System.Windows.Forms.ComboBox
    Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
    Friend WithEvents lblDash As System.Windows.Forms.Label
    Friend WithEvents cboThru As System.Windows.Forms.ComboBox
    Friend WithEvents cmdThru As System.Windows.Forms.Button
    Friend WithEvents cmdFrom As System.Windows.Forms.Button
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents SuperValidator1 As DevComponents.DotNetBar.Validator.SuperValidator
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

End Class
