<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTwitterPinAuthorization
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTwitterPinAuthorization))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.WebBrowserTwitterPinAuthorization = New System.Windows.Forms.WebBrowser
        Me.TextBoxTwitterPIN = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.TextBoxURL = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.LabelXTwitterVideo = New DevComponents.DotNetBar.LabelX
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(2, 314)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(6)
        Me.Panel1.Size = New System.Drawing.Size(438, 62)
        Me.Panel1.TabIndex = 0
        '
        'ReflectionImage1
        '
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(11, 11)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(40, 40)
        Me.ReflectionImage1.TabIndex = 8
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.accessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonCancel.colorButton = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(230, 13)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(75, 36)
        Me.JnButtonCancel.styleAPI = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonCancel.TabIndex = 1
        Me.JnButtonCancel.Text = "Cancel&ar"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.accessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonOK.colorButton = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonOK.Location = New System.Drawing.Point(140, 13)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(75, 36)
        Me.JnButtonOK.styleAPI = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonOK.TabIndex = 0
        Me.JnButtonOK.Text = "OK"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.WebBrowserTwitterPinAuthorization)
        Me.Panel2.Controls.Add(Me.TextBoxTwitterPIN)
        Me.Panel2.Controls.Add(Me.TextBoxURL)
        Me.Panel2.Controls.Add(Me.LabelXTwitterVideo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(2, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(20)
        Me.Panel2.Size = New System.Drawing.Size(438, 312)
        Me.Panel2.TabIndex = 1
        '
        'WebBrowserTwitterPinAuthorization
        '
        Me.WebBrowserTwitterPinAuthorization.Location = New System.Drawing.Point(335, 39)
        Me.WebBrowserTwitterPinAuthorization.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowserTwitterPinAuthorization.Name = "WebBrowserTwitterPinAuthorization"
        Me.WebBrowserTwitterPinAuthorization.Size = New System.Drawing.Size(89, 73)
        Me.WebBrowserTwitterPinAuthorization.TabIndex = 9
        Me.WebBrowserTwitterPinAuthorization.Visible = False
        '
        'TextBoxTwitterPIN
        '
        '
        '
        '
        Me.TextBoxTwitterPIN.Border.Class = "TextBoxBorder"
        Me.TextBoxTwitterPIN.Location = New System.Drawing.Point(17, 166)
        Me.TextBoxTwitterPIN.Multiline = True
        Me.TextBoxTwitterPIN.Name = "TextBoxTwitterPIN"
        Me.TextBoxTwitterPIN.Size = New System.Drawing.Size(392, 115)
        Me.TextBoxTwitterPIN.TabIndex = 8
        '
        'TextBoxURL
        '
        '
        '
        '
        Me.TextBoxURL.Border.Class = "TextBoxBorder"
        Me.TextBoxURL.Location = New System.Drawing.Point(335, 58)
        Me.TextBoxURL.Multiline = True
        Me.TextBoxURL.Name = "TextBoxURL"
        Me.TextBoxURL.Size = New System.Drawing.Size(89, 37)
        Me.TextBoxURL.TabIndex = 7
        Me.TextBoxURL.Visible = False
        '
        'LabelXTwitterVideo
        '
        Me.LabelXTwitterVideo.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelXTwitterVideo.BackgroundStyle.Class = ""
        Me.LabelXTwitterVideo.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.LabelXTwitterVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelXTwitterVideo.Location = New System.Drawing.Point(17, 17)
        Me.LabelXTwitterVideo.Name = "LabelXTwitterVideo"
        Me.LabelXTwitterVideo.Size = New System.Drawing.Size(392, 74)
        Me.LabelXTwitterVideo.TabIndex = 2
        Me.LabelXTwitterVideo.Text = "Copie el PIN desde las opciones de Tuiter. Abra un mensaje directo con el usuario@" & _
            "ReportRunnerBot y pulse SEND, luego copie y pegue el PIN que el bot le responda " & _
            "en el próximo mensaje."
        '
        'frmTwitterPinAuthorization
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 378)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.LookAndFeel.ColorTintValue = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTwitterPinAuthorization"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Autorización en Tuiter"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowserTwitterPinAuthorization As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBoxTwitterPIN As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelXTwitterVideo As DevComponents.DotNetBar.LabelX
End Class
