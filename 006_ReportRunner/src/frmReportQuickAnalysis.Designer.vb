<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportQuickAnalysis
    Inherits System.Windows.Forms.Form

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
        Me.CrystalReportViewerReportAnalysis = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.SuspendLayout()
        '
        'CrystalReportViewerReportAnalysis
        '
        Me.CrystalReportViewerReportAnalysis.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.CrystalReportViewerReportAnalysis.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CrystalReportViewerReportAnalysis.DisplayGroupTree = False
        Me.CrystalReportViewerReportAnalysis.Location = New System.Drawing.Point(6, 40)
        Me.CrystalReportViewerReportAnalysis.Name = "CrystalReportViewerReportAnalysis"
        Me.CrystalReportViewerReportAnalysis.Size = New System.Drawing.Size(360, 410)
        Me.CrystalReportViewerReportAnalysis.TabIndex = 0
        Me.CrystalReportViewerReportAnalysis.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'LabelX1
        '
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.LabelX1.BackgroundStyle.Class = "TileGroupLabel"
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelX1.Font = New System.Drawing.Font("Calibri", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.Location = New System.Drawing.Point(0, 0)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(370, 34)
        Me.LabelX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.LabelX1.TabIndex = 19
        Me.LabelX1.Text = "Report Quick Analysis"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'frmReportQuickAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 458)
        Me.ControlBox = True
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.CrystalReportViewerReportAnalysis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(2, 2)
        Me.MaximumSize = New System.Drawing.Size(386, 496)
        Me.MinimizeBox = False
        Me.Name = "frmReportQuickAnalysis"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Analysis"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CrystalReportViewerReportAnalysis As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
End Class
