' The designer code of the enterprise reports list, which frmMireNiaAdminReportsList.vb declares and calls
' (frmMireNiaAdminReportsList.Designer.vb builds another window): its declared controls in a plain layout (title bar
' with Close, the buttons and filter box, the reports grid, the record count). The handler of the list by tag (.QuickListByTag.vb)
' is wired at the end.
Partial Public Class frmMireNiaAdminReportsList

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCloseReports = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItemNewCopyCurrent = New DevComponents.DotNetBar.ButtonItem()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonListAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonQuickListByTag = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonQuickListByType = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxXFilterFindValue = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewReports = New System.Windows.Forms.DataGridView()
        Me.LabelRecordTotal = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()

        ' The title bar: picture and Close.
        Me.ReflectionImage1.Dock = DockStyle.Left
        Me.ReflectionImage1.Width = 40
        Me.JnButtonCloseReports.Text = "Close"
        Me.JnButtonCloseReports.Dock = DockStyle.Right
        Me.JnButtonCloseReports.Width = 90
        Me.Panel1.Dock = DockStyle.Top
        Me.Panel1.Height = 34
        Me.Panel1.Controls.AddRange(New Control() {Me.ReflectionImage1, Me.JnButtonCloseReports})

        ' The buttons and the filter.
        Me.JnButtonNew.Text = "New"
        Me.ButtonItemNewCopyCurrent.Name = "ButtonItemNewCopyCurrent"
        Me.ButtonItemNewCopyCurrent.Text = "Copy the current report"
        Me.JnButtonNew.SubItems.Add(Me.ButtonItemNewCopyCurrent)
        Me.JnButtonEdit.Text = "Edit"
        Me.JnButtonDelete.Text = "Delete"
        Me.JnButtonListAll.Text = "List All"
        Me.JnButtonQuickListByTag.Text = "List by Tag"
        Me.JnButtonQuickListByType.Text = "List by Type"
        Me.TextBoxXFilterFindValue.WatermarkText = "Filter"
        Me.TextBoxXFilterFindValue.Width = 200
        Dim oButtons As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        For Each oButton As Control In New Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete, Me.JnButtonListAll, Me.JnButtonQuickListByTag, Me.JnButtonQuickListByType}
            oButton.Size = New Size(90, 26)
        Next
        oButtons.Controls.AddRange(New Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete, Me.JnButtonListAll, Me.JnButtonQuickListByTag, Me.JnButtonQuickListByType, Me.TextBoxXFilterFindValue})
        Me.Panel2.Dock = DockStyle.Top
        Me.Panel2.Height = 36
        Me.Panel2.Controls.Add(oButtons)

        ' The reports grid.
        Me.DataGridViewReports.Dock = DockStyle.Fill
        Me.DataGridViewReports.AllowUserToAddRows = False
        Me.DataGridViewReports.AllowUserToDeleteRows = False
        Me.GroupBox2.Text = "Reports"
        Me.GroupBox2.Dock = DockStyle.Fill
        Me.GroupBox2.Controls.Add(Me.DataGridViewReports)

        ' The count at the bottom.
        Me.LabelRecordTotal.Dock = DockStyle.Bottom
        Me.LabelRecordTotal.Height = 24
        Me.LabelRecordTotal.TextAlign = ContentAlignment.MiddleRight

        ' The window.
        Me.ClientSize = New Size(900, 560)
        Me.Controls.AddRange(New Control() {Me.GroupBox2, Me.LabelRecordTotal, Me.Panel2, Me.Panel1})
        Me.ControlBox = False
        Me.Name = "frmMireNiaAdminReportsList"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Enterprise Reports"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

        AddHandler Me.JnButtonQuickListByTag.Click, AddressOf Me.JnButtonQuickListByTag_Click
    End Sub

End Class
