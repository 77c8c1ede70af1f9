<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuperBatchTriggerTree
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSuperBatchTriggerTree))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TreeGX1 = New DevComponents.Tree.TreeGX()
        Me.Node1 = New DevComponents.Tree.Node()
        Me.NodeConnector2 = New DevComponents.Tree.NodeConnector()
        Me.ElementStyle1 = New DevComponents.Tree.ElementStyle()
        Me.NodeConnector1 = New DevComponents.Tree.NodeConnector()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TreeGX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Black
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(858, 73)
        Me.Panel1.TabIndex = 7
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Location = New System.Drawing.Point(3, 34)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(82, 14)
        Me.ReflectionImage1.TabIndex = 12
        Me.ReflectionImage1.TabStop = False
        '
        'JnButtonClose
        '
        Me.JnButtonClose.BackColor = System.Drawing.Color.Transparent
        Me.JnButtonClose.cjnSVGImage = Nothing
        Me.JnButtonClose.ForeColor = System.Drawing.Color.White
        Me.JnButtonClose.Location = New System.Drawing.Point(797, 11)
        Me.JnButtonClose.Name = "JnButtonClose"
        Me.JnButtonClose.Size = New System.Drawing.Size(42, 42)
        Me.JnButtonClose.TabIndex = 43
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TreeGX1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 73)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(858, 500)
        Me.Panel2.TabIndex = 8
        '
        'TreeGX1
        '
        Me.TreeGX1.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.TreeGX1.AllowDrop = True
        Me.TreeGX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeGX1.BackColor = System.Drawing.SystemColors.Desktop
        Me.TreeGX1.BackgroundStyle.BackColor1 = System.Drawing.Color.Empty
        Me.TreeGX1.BackgroundStyle.BackColor2 = System.Drawing.Color.Empty
        Me.TreeGX1.BackgroundStyle.BackColorGradientAngle = 0
        Me.TreeGX1.BackgroundStyle.BorderBottomWidth = 1
        Me.TreeGX1.BackgroundStyle.BorderLeftWidth = 1
        Me.TreeGX1.BackgroundStyle.BorderRightWidth = 1
        Me.TreeGX1.BackgroundStyle.BorderTopWidth = 1
        Me.TreeGX1.BackgroundStyle.Class = ""
        Me.TreeGX1.BackgroundStyle.PaddingBottom = 1
        Me.TreeGX1.BackgroundStyle.PaddingLeft = 1
        Me.TreeGX1.BackgroundStyle.PaddingRight = 1
        Me.TreeGX1.BackgroundStyle.PaddingTop = 1
        Me.TreeGX1.ConnectNodesWithLines = False
        Me.TreeGX1.DragDropEnabled = False
        Me.TreeGX1.Images = Nothing
        Me.TreeGX1.Location = New System.Drawing.Point(0, 0)
        Me.TreeGX1.Name = "TreeGX1"
        Me.TreeGX1.Nodes.AddRange(New DevComponents.Tree.Node() {Me.Node1})
        Me.TreeGX1.NodesConnector = Me.NodeConnector1
        Me.TreeGX1.NodeSpacing = 0
        Me.TreeGX1.Padding = New System.Windows.Forms.Padding(30)
        Me.TreeGX1.SelectionStyle = DevComponents.Tree.eTreeSelectionStyle.FullRowSelect
        Me.TreeGX1.Size = New System.Drawing.Size(858, 490)
        Me.TreeGX1.Styles.Add(Me.ElementStyle1)
        Me.TreeGX1.TabIndex = 0
        '
        'Node1
        '
        Me.Node1.Expanded = True
        Me.Node1.Name = "Node1"
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.ControlText
        '
        'ElementStyle1
        '
        Me.ElementStyle1.Alignment = System.Drawing.StringAlignment.Center
        Me.ElementStyle1.BackColor = System.Drawing.Color.Gainsboro
        Me.ElementStyle1.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.ElementStyle1.BackgroundStyle.BackColor2 = System.Drawing.Color.White
        Me.ElementStyle1.BackgroundStyle.BorderBottomColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.ElementStyle1.BackgroundStyle.BorderLeftColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.ElementStyle1.BackgroundStyle.BorderRightColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.ElementStyle1.BackgroundStyle.BorderTopColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.ElementStyle1.BackgroundStyle.Class = "TextBoxBorder"
        Me.ElementStyle1.BackgroundStyle.ForeColor = System.Drawing.Color.Black
        Me.ElementStyle1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ElementStyle1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementStyle1.Name = "ElementStyle1"
        Me.ElementStyle1.TextColor = System.Drawing.Color.Black
        '
        'NodeConnector1
        '
        Me.NodeConnector1.LineWidth = 3
        '
        'TrackBar1
        '
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TrackBar1.Location = New System.Drawing.Point(0, 482)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(858, 91)
        Me.TrackBar1.TabIndex = 9
        '
        'frmSuperBatchTriggerTree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(13.0!, 29.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnablePreventFocusChange
        Me.CancelButton = Me.JnButtonClose
        Me.CaptionFont = New System.Drawing.Font("Times New Roman", 20.0!)
        Me.ClientSize = New System.Drawing.Size(858, 573)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Times New Roman", 20.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSuperBatchTriggerTree"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Super Batch Trigger"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.TreeGX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TreeGX1 As DevComponents.Tree.TreeGX
    Friend WithEvents Node1 As DevComponents.Tree.Node
    Friend WithEvents NodeConnector2 As DevComponents.Tree.NodeConnector
    Friend WithEvents ElementStyle1 As DevComponents.Tree.ElementStyle
    Friend WithEvents NodeConnector1 As DevComponents.Tree.NodeConnector
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
End Class
