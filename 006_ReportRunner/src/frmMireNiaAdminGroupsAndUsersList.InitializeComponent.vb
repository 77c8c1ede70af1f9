' The designer code of the enterprise groups and users list, which frmMireNiaAdminGroupsAndUsersList.vb declares and
' calls (frmMireNiaAdminGroupsAndUsersList.Designer.vb builds another window): the controls of the list in a plain
' layout (title bar with Close, the buttons and filter box, the users grid, the record count and message labels) and
' the ones its code uses (the Active Directory check box, the sort button and box). The handlers of the load
' (.FormLoad.vb), close (.CloseAndSave.vb) and filter (.Filter.vb) are wired at the end.
Partial Public Class frmMireNiaAdminGroupsAndUsersList

    ' Controls the code uses that no designer file declared.
    Friend WithEvents CheckBoxChangeActiveDirectoryUser As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The load later replaces the 90 by 26 size set below with this button's preferred size.
    ''' </summary>
    Friend WithEvents ColumnSortButton As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' The load resets only this box's height to its preferred height and leaves its width
    ''' unchanged.
    ''' </summary>
    Friend WithEvents TextBoxSort As DevComponents.DotNetBar.Controls.TextBoxX

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCloseGroupsAndUsers = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItemNewCopyCurrent = New DevComponents.DotNetBar.ButtonItem()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonListAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonQuickListByTag = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxXFilterFindValue = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ColumnSortButton = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxSort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxChangeActiveDirectoryUser = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewGroupsAndUsers = New System.Windows.Forms.DataGridView()
        Me.LabelRecordTotal = New System.Windows.Forms.Label()
        Me.LabelBottomLeftYellowMessageBox = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewGroupsAndUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()

        ' The title bar: picture and Close.
        Me.ReflectionImage1.Dock = DockStyle.Left
        Me.ReflectionImage1.Width = 40
        Me.JnButtonCloseGroupsAndUsers.Text = "Close"
        Me.JnButtonCloseGroupsAndUsers.Dock = DockStyle.Right
        Me.JnButtonCloseGroupsAndUsers.Width = 90
        Me.Panel1.Dock = DockStyle.Top
        Me.Panel1.Height = 34
        Me.Panel1.Controls.AddRange(New Control() {Me.ReflectionImage1, Me.JnButtonCloseGroupsAndUsers})

        ' The buttons and the filter.
        Me.JnButtonNew.Text = "New"
        Me.ButtonItemNewCopyCurrent.Name = "ButtonItemNewCopyCurrent"
        Me.ButtonItemNewCopyCurrent.Text = "Copy the current user"
        Me.JnButtonNew.SubItems.Add(Me.ButtonItemNewCopyCurrent)
        Me.JnButtonEdit.Text = "Edit"
        Me.JnButtonDelete.Text = "Delete"
        Me.JnButtonListAll.Text = "List All"
        Me.JnButtonQuickListByTag.Text = "List by Tag"
        Me.TextBoxXFilterFindValue.WatermarkText = "Filter"
        Me.TextBoxXFilterFindValue.Width = 200
        Me.ColumnSortButton.Text = "Sort"
        Me.TextBoxSort.WatermarkText = "Sort"
        Me.CheckBoxChangeActiveDirectoryUser.AutoSize = True
        Me.CheckBoxChangeActiveDirectoryUser.Visible = False
        Dim oButtons As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        For Each oButton As Control In New Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete, Me.JnButtonListAll, Me.JnButtonQuickListByTag, Me.ColumnSortButton}
            oButton.Size = New Size(90, 26)
        Next
        oButtons.Controls.AddRange(New Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete, Me.JnButtonListAll, Me.JnButtonQuickListByTag, Me.TextBoxXFilterFindValue, Me.ColumnSortButton, Me.TextBoxSort, Me.CheckBoxChangeActiveDirectoryUser})
        Me.Panel2.Dock = DockStyle.Top
        Me.Panel2.Height = 36
        Me.Panel2.Controls.Add(oButtons)

        ' The users grid.
        Me.DataGridViewGroupsAndUsers.Dock = DockStyle.Fill
        Me.DataGridViewGroupsAndUsers.AllowUserToAddRows = False
        Me.DataGridViewGroupsAndUsers.AllowUserToDeleteRows = False
        Me.GroupBox2.Text = "Groups and Users"
        Me.GroupBox2.Dock = DockStyle.Fill
        Me.GroupBox2.Controls.Add(Me.DataGridViewGroupsAndUsers)

        ' The count and message at the bottom.
        Me.LabelRecordTotal.Dock = DockStyle.Right
        Me.LabelRecordTotal.Width = 200
        Me.LabelRecordTotal.TextAlign = ContentAlignment.MiddleRight
        Me.LabelBottomLeftYellowMessageBox.Dock = DockStyle.Fill
        Me.LabelBottomLeftYellowMessageBox.TextAlign = ContentAlignment.MiddleLeft
        Me.LabelBottomLeftYellowMessageBox.BackColor = Color.LightYellow
        Dim oBottom As New Panel() With {.Dock = DockStyle.Bottom, .Height = 24}
        oBottom.Controls.AddRange(New Control() {Me.LabelBottomLeftYellowMessageBox, Me.LabelRecordTotal})

        ' The window.
        Me.ClientSize = New Size(900, 560)
        Me.Controls.AddRange(New Control() {Me.GroupBox2, oBottom, Me.Panel2, Me.Panel1})
        Me.ControlBox = False
        Me.KeyPreview = True
        Me.Name = "frmMireNiaAdminGroupsAndUsersList"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Enterprise Groups and Users"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewGroupsAndUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

        ' The handlers.
        AddHandler Me.Load, AddressOf Me.frmMireNiaAdminGroupsAndUsers_Load
        AddHandler Me.JnButtonCloseGroupsAndUsers.Click, AddressOf Me.JnButtonCloseGroupsAndUsers_Click
        AddHandler Me.TextBoxXFilterFindValue.TextChanged, AddressOf Me.TextBoxXFilterFindValue_TextChanged
    End Sub

End Class
