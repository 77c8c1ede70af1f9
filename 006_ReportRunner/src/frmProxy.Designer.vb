<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProxy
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProxy))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.JnButtonTestProxySettings = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TextBoxXPort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxXHost = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxXPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxXID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl4 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.Panel1.Controls.Add(Me.JnButtonTestProxySettings)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(667, 396)
        Me.Panel1.TabIndex = 2
        '
        'JnButtonTestProxySettings
        '
        Me.JnButtonTestProxySettings.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonTestProxySettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonTestProxySettings.ColorMask = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonTestProxySettings.Location = New System.Drawing.Point(11, 301)
        Me.JnButtonTestProxySettings.Name = "JnButtonTestProxySettings"
        Me.JnButtonTestProxySettings.Size = New System.Drawing.Size(181, 29)
        Me.JnButtonTestProxySettings.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonTestProxySettings.TabIndex = 26
        Me.JnButtonTestProxySettings.Text = "Test Current Proxy Settings"
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = System.Windows.Forms.AnchorStyles.None
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.Resources.Proxy
        Me.ReflectionImage1.Location = New System.Drawing.Point(11, 8)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(71, 76)
        Me.ReflectionImage1.TabIndex = 31
        Me.ReflectionImage1.TabStop = False
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCancel.ColorMask = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(539, 301)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(79, 29)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonCancel.TabIndex = 16
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonOK.ColorMask = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(461, 301)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(79, 29)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonOK.TabIndex = 15
        Me.JnButtonOK.Text = "OK"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TextBoxXPort
        '
        '
        '
        '
        Me.TextBoxXPort.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXPort.Location = New System.Drawing.Point(277, 63)
        Me.TextBoxXPort.MinimumSize = New System.Drawing.Size(341, 20)
        Me.TextBoxXPort.Name = "TextBoxXPort"
        Me.TextBoxXPort.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxXPort.TabIndex = 3
        Me.TextBoxXPort.Text = "8080"
        Me.TextBoxXPort.WatermarkText = "Proxy port number"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxXPort)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl1)
        Me.GroupBox4.Controls.Add(Me.TextBoxXHost)
        Me.GroupBox4.Controls.Add(Me.TextBoxXPassword)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl3)
        Me.GroupBox4.Controls.Add(Me.TextBoxXID)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl2)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl4)
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(11, 90)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(630, 200)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Proxy Server"
        '
        'JnLabelControl1
        '
        Me.JnLabelControl1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.JnLabelControl1.ForeColor = System.Drawing.Color.Black
        Me.JnLabelControl1.Location = New System.Drawing.Point(64, 65)
        Me.JnLabelControl1.Name = "JnLabelControl1"
        Me.JnLabelControl1.Size = New System.Drawing.Size(177, 17)
        Me.JnLabelControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelControl1.TabIndex = 2
        Me.JnLabelControl1.Text = "Target Port..."
        '
        'TextBoxXHost
        '
        '
        '
        '
        Me.TextBoxXHost.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXHost.Location = New System.Drawing.Point(277, 19)
        Me.TextBoxXHost.MinimumSize = New System.Drawing.Size(341, 20)
        Me.TextBoxXHost.Name = "TextBoxXHost"
        Me.TextBoxXHost.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxXHost.TabIndex = 1
        Me.TextBoxXHost.WatermarkText = "Proxy host name or address"
        '
        'TextBoxXPassword
        '
        '
        '
        '
        Me.TextBoxXPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXPassword.Location = New System.Drawing.Point(277, 150)
        Me.TextBoxXPassword.MinimumSize = New System.Drawing.Size(341, 20)
        Me.TextBoxXPassword.Name = "TextBoxXPassword"
        Me.TextBoxXPassword.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxXPassword.TabIndex = 7
        Me.TextBoxXPassword.UseSystemPasswordChar = True
        Me.TextBoxXPassword.WatermarkText = "Proxy password"
        '
        'JnLabelControl3
        '
        Me.JnLabelControl3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.JnLabelControl3.ForeColor = System.Drawing.Color.Black
        Me.JnLabelControl3.Location = New System.Drawing.Point(64, 153)
        Me.JnLabelControl3.Name = "JnLabelControl3"
        Me.JnLabelControl3.Size = New System.Drawing.Size(177, 17)
        Me.JnLabelControl3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelControl3.TabIndex = 6
        Me.JnLabelControl3.Text = "Target Password..."
        '
        'TextBoxXID
        '
        '
        '
        '
        Me.TextBoxXID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXID.Location = New System.Drawing.Point(277, 106)
        Me.TextBoxXID.MinimumSize = New System.Drawing.Size(341, 20)
        Me.TextBoxXID.Name = "TextBoxXID"
        Me.TextBoxXID.Size = New System.Drawing.Size(341, 20)
        Me.TextBoxXID.TabIndex = 5
        Me.TextBoxXID.WatermarkText = "Proxy login"
        '
        'JnLabelControl2
        '
        Me.JnLabelControl2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.JnLabelControl2.ForeColor = System.Drawing.Color.Black
        Me.JnLabelControl2.Location = New System.Drawing.Point(64, 109)
        Me.JnLabelControl2.Name = "JnLabelControl2"
        Me.JnLabelControl2.Size = New System.Drawing.Size(177, 17)
        Me.JnLabelControl2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelControl2.TabIndex = 4
        Me.JnLabelControl2.Text = "Target Domain / ID..."
        '
        'JnLabelControl4
        '
        Me.JnLabelControl4.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.JnLabelControl4.ForeColor = System.Drawing.Color.Black
        Me.JnLabelControl4.Location = New System.Drawing.Point(64, 21)
        Me.JnLabelControl4.Name = "JnLabelControl4"
        Me.JnLabelControl4.Size = New System.Drawing.Size(177, 17)
        Me.JnLabelControl4.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelControl4.TabIndex = 0
        Me.JnLabelControl4.Text = "Target Host..."
        '
        'frmProxy
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(667, 396)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProxy"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Proxy Settings"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxXPort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxXPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxXID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxXHost As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl4 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonTestProxySettings As jnWindowsControlsLibrary.jnButtonControl
End Class
