<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctrlParmDateTime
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkInclude = New System.Windows.Forms.CheckBox()
        Me.TimeFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtFrom = New System.Windows.Forms.DateTimePicker()
        Me.cboFrom = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(0, -4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(472, 10)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        '
        'chkInclude
        '
        Me.chkInclude.BackColor = System.Drawing.SystemColors.Control
        Me.chkInclude.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInclude.Location = New System.Drawing.Point(3, 6)
        Me.chkInclude.Name = "chkInclude"
        Me.chkInclude.Size = New System.Drawing.Size(20, 20)
        Me.chkInclude.TabIndex = 29
        '
        'TimeFrom
        '
        Me.TimeFrom.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.TimeFrom.Location = New System.Drawing.Point(168, 6)
        Me.TimeFrom.Name = "TimeFrom"
        Me.TimeFrom.Size = New System.Drawing.Size(74, 20)
        Me.TimeFrom.TabIndex = 23
        '
        'dtFrom
        '
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Long]
        Me.dtFrom.Location = New System.Drawing.Point(30, 6)
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.Size = New System.Drawing.Size(136, 20)
        Me.dtFrom.TabIndex = 22
        '
        'cboFrom
        '
        Me.cboFrom.ItemHeight = 13
        Me.cboFrom.Location = New System.Drawing.Point(168, 6)
        Me.cboFrom.Name = "cboFrom"
        Me.cboFrom.Size = New System.Drawing.Size(272, 21)
        Me.cboFrom.TabIndex = 30
        '
        'ctrlParmDateTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkInclude)
        Me.Controls.Add(Me.TimeFrom)
        Me.Controls.Add(Me.dtFrom)
        Me.Controls.Add(Me.cboFrom)
        Me.Name = "ctrlParmDateTime"
        Me.Size = New System.Drawing.Size(472, 28)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInclude As System.Windows.Forms.CheckBox
    Friend WithEvents TimeFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboFrom As System.Windows.Forms.ComboBox

End Class
