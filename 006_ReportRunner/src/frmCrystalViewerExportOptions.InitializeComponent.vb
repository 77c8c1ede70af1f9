' The export options window's designer code (its designer file holds another window's): the format list, the
' delimiters, the destination with its browse button and the previous folders, and the export, quick view and cancel
' buttons, in a plain layout.
Partial Public Class frmCrystalViewerExportOptions

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonExport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonQuickView = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonBrowseDest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ComboBoxOutputFormat = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboBoxPreviousOutputFolders = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.TextBoxCharDelimiter = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFieldDelimiter = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDestinationWhere = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelFormat = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelCharDelimiter = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFieldDelimit = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelDestinationWhere = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelXReportRunnerBatchTip = New DevComponents.DotNetBar.LabelX()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.FolderBrowseDialog1 = New System.Windows.Forms.FolderBrowserDialog()

        Me.SuspendLayout()
        Me.JnLabelFormat.Text = "Format"
        Me.JnLabelCharDelimiter.Text = "Character delimiter"
        Me.JnLabelFieldDelimit.Text = "Field delimiter"
        Me.JnLabelDestinationWhere.Text = "Export to"
        Me.JnButtonBrowseDest.Text = "Browse..."
        Me.JnButtonExport.Text = "Export"
        Me.JnButtonQuickView.Text = "Quick View"
        Me.JnButtonCancel.Text = "Cancel"
        Me.TextBoxCharDelimiter.Text = """"
        Me.TextBoxFieldDelimiter.Text = ","
        Me.LabelXReportRunnerBatchTip.Text = ""
        Me.ComboBoxPreviousOutputFolders.Items.Add(Me.ComboItem1)
        Me.ReflectionImage1.Visible = False

        Dim oFields As New TableLayoutPanel()
        oFields.Dock = DockStyle.Fill
        oFields.ColumnCount = 2
        oFields.AutoSize = True
        oFields.Controls.Add(Me.JnLabelFormat) : oFields.Controls.Add(Me.ComboBoxOutputFormat)
        oFields.Controls.Add(Me.JnLabelCharDelimiter) : oFields.Controls.Add(Me.TextBoxCharDelimiter)
        oFields.Controls.Add(Me.JnLabelFieldDelimit) : oFields.Controls.Add(Me.TextBoxFieldDelimiter)
        oFields.Controls.Add(Me.JnLabelDestinationWhere) : oFields.Controls.Add(Me.TextBoxDestinationWhere)
        oFields.Controls.Add(Me.JnButtonBrowseDest) : oFields.Controls.Add(Me.ComboBoxPreviousOutputFolders)
        For Each oControl As Control In New Control() {Me.ComboBoxOutputFormat, Me.TextBoxCharDelimiter, Me.TextBoxFieldDelimiter, Me.TextBoxDestinationWhere, Me.ComboBoxPreviousOutputFolders}
            oControl.Width = 360
        Next
        Me.GroupBox1.Text = "Export Options"
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Controls.Add(oFields)
        Me.Panel2.Dock = DockStyle.Fill
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.LabelXReportRunnerBatchTip)
        Me.LabelXReportRunnerBatchTip.Dock = DockStyle.Bottom

        Dim oButtons As New FlowLayoutPanel()
        oButtons.Dock = DockStyle.Fill
        oButtons.FlowDirection = FlowDirection.RightToLeft
        For Each oButton As jnWindowsControlsLibrary.jnButtonControl In New jnWindowsControlsLibrary.jnButtonControl() {Me.JnButtonCancel, Me.JnButtonQuickView, Me.JnButtonExport}
            oButton.Size = New System.Drawing.Size(96, 30)
            oButtons.Controls.Add(oButton)
        Next
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Height = 42
        Me.Panel1.Controls.Add(oButtons)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)

        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.ClientSize = New System.Drawing.Size(560, 300)
        Me.Name = "frmCrystalViewerExportOptions"
        Me.Text = "Export"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
