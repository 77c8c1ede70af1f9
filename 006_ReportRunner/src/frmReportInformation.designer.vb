<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportInformation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportInformation))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.PanelBackground = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxAuthor = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelAuthor = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxSubject = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSubject = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxTitle = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelTitle = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxComments = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelComments = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxSubReports = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSubreports = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxSavedData = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelHasSavedData = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Panel1.SuspendLayout()
        Me.PanelBackground.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(155, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(37, Byte), Integer))
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonClose)
        Me.Panel1.Location = New System.Drawing.Point(1020, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(51, 54)
        Me.Panel1.TabIndex = 26
        '
        'ReflectionImage1
        '
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(12, 9)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(27, 26)
        Me.ReflectionImage1.TabIndex = 18
        '
        'JnButtonClose
        '
        Me.JnButtonClose.Location = New System.Drawing.Point(12, 3)
        Me.JnButtonClose.Name = "JnButtonClose"
        Me.JnButtonClose.Size = New System.Drawing.Size(28, 44)
        Me.JnButtonClose.TabIndex = 16
        '
        'PanelBackground
        '
        Me.PanelBackground.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelBackground.Controls.Add(Me.GroupBox1)
        Me.PanelBackground.Location = New System.Drawing.Point(0, 58)
        Me.PanelBackground.Name = "PanelBackground"
        Me.PanelBackground.Size = New System.Drawing.Size(1075, 656)
        Me.PanelBackground.TabIndex = 25
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Right Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBoxSavedData)
        Me.GroupBox1.Controls.Add(Me.JnLabelHasSavedData)
        Me.GroupBox1.Controls.Add(Me.TextBoxSubReports)
        Me.GroupBox1.Controls.Add(Me.JnLabelSubreports)
        Me.GroupBox1.Controls.Add(Me.TextBoxSubject)
        Me.GroupBox1.Controls.Add(Me.JnLabelSubject)
        Me.GroupBox1.Controls.Add(Me.TextBoxTitle)
        Me.GroupBox1.Controls.Add(Me.JnLabelTitle)
        Me.GroupBox1.Controls.Add(Me.TextBoxComments)
        Me.GroupBox1.Controls.Add(Me.JnLabelComments)
        Me.GroupBox1.Controls.Add(Me.TextBoxAuthor)
        Me.GroupBox1.Controls.Add(Me.JnLabelAuthor)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1023, 532)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TextBoxSavedData
        '
        '
        '
        '
        Me.TextBoxSavedData.Border.Class = "TextBoxBorder"
        Me.TextBoxSavedData.Location = New System.Drawing.Point(111, 493)
        Me.TextBoxSavedData.Name = "TextBoxSavedData"
        Me.TextBoxSavedData.ReadOnly = True
        Me.TextBoxSavedData.Size = New System.Drawing.Size(904, 20)
        Me.TextBoxSavedData.TabIndex = 11
        '
        'JnLabelHasSavedData
        '
        '
        '
        '
        Me.JnLabelHasSavedData.BackgroundStyle.Class = ""
        Me.JnLabelHasSavedData.Location = New System.Drawing.Point(45, 486)
        Me.JnLabelHasSavedData.Name = "JnLabelHasSavedData"
        Me.JnLabelHasSavedData.Size = New System.Drawing.Size(60, 39)
        Me.JnLabelHasSavedData.TabIndex = 10
        Me.JnLabelHasSavedData.Text = "Has Saved Data:"
        '
        'TextBoxSubReports
        '
        '
        '
        '
        Me.TextBoxSubReports.Border.Class = "TextBoxBorder"
        Me.TextBoxSubReports.Location = New System.Drawing.Point(111, 467)
        Me.TextBoxSubReports.Name = "TextBoxSubReports"
        Me.TextBoxSubReports.ReadOnly = True
        Me.TextBoxSubReports.Size = New System.Drawing.Size(904, 20)
        Me.TextBoxSubReports.TabIndex = 9
        '
        'JnLabelSubreports
        '
        '
        '
        '
        Me.JnLabelSubreports.BackgroundStyle.Class = ""
        Me.JnLabelSubreports.Location = New System.Drawing.Point(45, 460)
        Me.JnLabelSubreports.Name = "JnLabelSubreports"
        Me.JnLabelSubreports.Size = New System.Drawing.Size(60, 33)
        Me.JnLabelSubreports.TabIndex = 8
        Me.JnLabelSubreports.Text = "Subreport:"
        '
        'TextBoxSubject
        '
        '
        '
        '
        Me.TextBoxSubject.Border.Class = "TextBoxBorder"
        Me.TextBoxSubject.Location = New System.Drawing.Point(111, 53)
        Me.TextBoxSubject.Name = "TextBoxSubject"
        Me.TextBoxSubject.ReadOnly = True
        Me.TextBoxSubject.Size = New System.Drawing.Size(904, 20)
        Me.TextBoxSubject.TabIndex = 3
        '
        'JnLabelSubject
        '
        '
        '
        '
        Me.JnLabelSubject.BackgroundStyle.Class = ""
        Me.JnLabelSubject.Location = New System.Drawing.Point(45, 47)
        Me.JnLabelSubject.Name = "JnLabelSubject"
        Me.JnLabelSubject.Size = New System.Drawing.Size(60, 33)
        Me.JnLabelSubject.TabIndex = 2
        Me.JnLabelSubject.Text = "Subject:"
        '
        'TextBoxTitle
        '
        '
        '
        '
        Me.TextBoxTitle.Border.Class = "TextBoxBorder"
        Me.TextBoxTitle.Location = New System.Drawing.Point(111, 79)
        Me.TextBoxTitle.Name = "TextBoxTitle"
        Me.TextBoxTitle.ReadOnly = True
        Me.TextBoxTitle.Size = New System.Drawing.Size(904, 20)
        Me.TextBoxTitle.TabIndex = 1
        '
        'JnLabelTitle
        '
        '
        '
        '
        Me.JnLabelTitle.BackgroundStyle.Class = ""
        Me.JnLabelTitle.Location = New System.Drawing.Point(45, 73)
        Me.JnLabelTitle.Name = "JnLabelTitle"
        Me.JnLabelTitle.Size = New System.Drawing.Size(60, 33)
        Me.JnLabelTitle.TabIndex = 0
        Me.JnLabelTitle.Text = "Title:"
        '
        'TextBoxComments
        '
        '
        '
        '
        Me.TextBoxComments.Border.Class = "TextBoxBorder"
        Me.TextBoxComments.Location = New System.Drawing.Point(111, 105)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.ReadOnly = True
        Me.TextBoxComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxComments.Size = New System.Drawing.Size(904, 356)
        Me.TextBoxComments.TabIndex = 7
        '
        'JnLabelComments
        '
        '
        '
        '
        Me.JnLabelComments.BackgroundStyle.Class = ""
        Me.JnLabelComments.Location = New System.Drawing.Point(45, 99)
        Me.JnLabelComments.Name = "JnLabelComments"
        Me.JnLabelComments.Size = New System.Drawing.Size(60, 33)
        Me.JnLabelComments.TabIndex = 6
        Me.JnLabelComments.Text = "Comments:"
        '
        'TextBoxAuthor
        '
        '
        '
        '
        Me.TextBoxAuthor.Border.Class = "TextBoxBorder"
        Me.TextBoxAuthor.Location = New System.Drawing.Point(111, 27)
        Me.TextBoxAuthor.Name = "TextBoxAuthor"
        Me.TextBoxAuthor.ReadOnly = True
        Me.TextBoxAuthor.Size = New System.Drawing.Size(904, 20)
        Me.TextBoxAuthor.TabIndex = 5
        '
        'JnLabelAuthor
        '
        '
        '
        '
        Me.JnLabelAuthor.BackgroundStyle.Class = ""
        Me.JnLabelAuthor.Location = New System.Drawing.Point(45, 20)
        Me.JnLabelAuthor.Name = "JnLabelAuthor"
        Me.JnLabelAuthor.Size = New System.Drawing.Size(60, 33)
        Me.JnLabelAuthor.TabIndex = 4
        Me.JnLabelAuthor.Text = "Author:"
        '
        'frmReportInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.JnButtonClose
        Me.ClientSize = New System.Drawing.Size(1074, 715)
        Me.Controls.Add(Me.PanelBackground)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ControlBox = False
        Me.MaximizeBox = False
        Me.Name = "frmReportInformation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Text Information"
        Me.Panel1.ResumeLayout(False)
        Me.PanelBackground.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents PanelBackground As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxAuthor As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelAuthor As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxSubject As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSubject As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxTitle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelTitle As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxComments As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelComments As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxSubReports As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSubreports As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxSavedData As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelHasSavedData As jnWindowsControlsLibrary.jnLabelControl
End Class
