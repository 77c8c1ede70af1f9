' The find-in-batches window's designer code, which its form file declares but does not hold: the folder searched, the
' text to find (and the replacement), what to search (batches, settings INI, mail header, mail footer, all files), the
' case choice, the Find button and the list of files found with the position of the first hit. The Reset and Replace
' buttons are there but hidden: their handlers (frmAnalyzeFindReplace.ResetAndReplace.vb) are another product's update of a
' database code and are kept out. Handlers wired at the end.
Partial Public Class frmAnalyzeFindReplace

    ' The found-file list under the other name the code uses.
    Friend WithEvents ListViewEx_FoundFileList As DevComponents.DotNetBar.Controls.ListViewEx

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.JnLabelEditorFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSearchFor = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxFindSearch = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelReplace = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxReplace = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSearchWhere = New jnWindowsControlsLibrary.jnLabelControl()
        Me.RadioButtonBatches = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSettingsINI = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMailHeader = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMailFooter = New System.Windows.Forms.RadioButton()
        Me.RadioButtonALL = New System.Windows.Forms.RadioButton()
        Me.CheckBoxSearchCaseSensitive = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnButtonFind = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonReplace = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonReset = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ListViewExFoundFileList = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.ColumnHeaderBatchFileName = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderCount = New System.Windows.Forms.ColumnHeader()
        Me.JnLabelControl5 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonSelectAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonUnselectAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCopyFileList = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonShowWindowsSearch = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ListViewEx_FoundFileList = Me.ListViewExFoundFileList
        Me.SuspendLayout()

        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Height = 48
        Me.ReflectionImage1.SetBounds(8, 4, 40, 40)
        Me.JnButtonCancel.Text = "Close"
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.SetBounds(560, 10, 90, 28)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReflectionImage1, Me.JnButtonCancel})

        Me.GroupBox1.Text = "Find"
        Me.GroupBox1.SetBounds(8, 56, 644, 176)
        Me.JnLabelEditorFileName.Text = "Folder"
        Me.JnLabelEditorFileName.SetBounds(8, 20, 90, 20)
        Me.TextBoxFileName.SetBounds(104, 20, 420, 22)
        Me.JnLabelSearchFor.Text = "Find"
        Me.JnLabelSearchFor.SetBounds(8, 48, 90, 20)
        Me.TextBoxFindSearch.SetBounds(104, 48, 420, 22)
        Me.JnLabelReplace.Text = "Replace with"
        Me.JnLabelReplace.SetBounds(8, 76, 90, 20)
        Me.TextBoxReplace.SetBounds(104, 76, 420, 22)
        Me.JnLabelSearchWhere.Text = "Search in"
        Me.JnLabelSearchWhere.SetBounds(8, 106, 90, 20)
        Dim aWhere As System.Windows.Forms.RadioButton() = {Me.RadioButtonBatches, Me.RadioButtonSettingsINI, Me.RadioButtonMailHeader, Me.RadioButtonMailFooter, Me.RadioButtonALL}
        Dim aWhereText As String() = {"Batches", "Settings INI", "Mail header", "Mail footer", "All files"}
        For i As Integer = 0 To aWhere.Length - 1
            aWhere(i).Text = aWhereText(i)
            aWhere(i).SetBounds(104 + i * 104, 104, 100, 22)
            Me.GroupBox1.Controls.Add(aWhere(i))
        Next
        Me.RadioButtonBatches.Checked = True
        Me.CheckBoxSearchCaseSensitive.Text = "Match case"
        Me.CheckBoxSearchCaseSensitive.SetBounds(104, 136, 160, 22)
        Me.JnButtonFind.Text = "Find"
        Me.JnButtonFind.SetBounds(536, 20, 96, 28)
        Me.JnButtonReplace.Text = "Replace"
        Me.JnButtonReplace.SetBounds(536, 72, 96, 28)
        Me.JnButtonReplace.Visible = False
        Me.JnButtonReset.Text = "Reset"
        Me.JnButtonReset.SetBounds(536, 132, 96, 28)
        Me.JnButtonReset.Visible = False
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.JnLabelEditorFileName, Me.TextBoxFileName, Me.JnLabelSearchFor, Me.TextBoxFindSearch, Me.JnLabelReplace, Me.TextBoxReplace, Me.JnLabelSearchWhere, Me.CheckBoxSearchCaseSensitive, Me.JnButtonFind, Me.JnButtonReplace, Me.JnButtonReset})

        Me.GroupBox2.Text = "Files found"
        Me.GroupBox2.SetBounds(8, 236, 644, 260)
        Me.ColumnHeaderBatchFileName.Text = "File"
        Me.ColumnHeaderBatchFileName.Width = 520
        Me.ColumnHeaderCount.Text = "Position"
        Me.ColumnHeaderCount.Width = 90
        Me.ListViewExFoundFileList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderBatchFileName, Me.ColumnHeaderCount})
        Me.ListViewExFoundFileList.View = System.Windows.Forms.View.Details
        Me.ListViewExFoundFileList.FullRowSelect = True
        Me.ListViewExFoundFileList.SetBounds(8, 20, 628, 196)
        Me.JnLabelControl5.Text = "Double-click a file to open it"
        Me.JnLabelControl5.SetBounds(8, 224, 200, 20)
        Me.JnButtonSelectAll.Text = "Select all"
        Me.JnButtonSelectAll.SetBounds(220, 220, 96, 28)
        Me.JnButtonUnselectAll.Text = "Unselect all"
        Me.JnButtonUnselectAll.SetBounds(322, 220, 96, 28)
        Me.JnButtonCopyFileList.Text = "Copy list"
        Me.JnButtonCopyFileList.SetBounds(424, 220, 96, 28)
        Me.JnButtonShowWindowsSearch.Text = "Search..."
        Me.JnButtonShowWindowsSearch.SetBounds(526, 220, 110, 28)
        Me.GroupBox2.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListViewExFoundFileList, Me.JnLabelControl5, Me.JnButtonSelectAll, Me.JnButtonUnselectAll, Me.JnButtonCopyFileList, Me.JnButtonShowWindowsSearch})

        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClientSize = New System.Drawing.Size(660, 504)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.GroupBox2, Me.Panel1})
        Me.CancelButton = Me.JnButtonCancel
        Me.Name = "frmAnalyzeFindReplace"
        Me.Text = "Find in batches and settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)

        AddHandler Me.Load, AddressOf frmAnalyzeFindReplace_Load
        AddHandler Me.JnButtonFind.Click, AddressOf JnButtonFind_Click
        AddHandler Me.TextBoxFileName.DoubleClick, AddressOf TextBoxFileName_DoubleClick
        AddHandler Me.TextBoxFileName.TextChanged, AddressOf TextBoxFileName_TextChanged
        AddHandler Me.JnButtonSelectAll.Click, AddressOf JnButtonSelectAll_Click
        AddHandler Me.JnButtonUnselectAll.Click, AddressOf JnButtonUnselectAll_Click
        AddHandler Me.ListViewExFoundFileList.DoubleClick, AddressOf ListViewExFoundFileList_DoubleClick
        AddHandler Me.JnButtonCopyFileList.Click, AddressOf JnButtonCopyFileList_Click
        AddHandler Me.JnButtonShowWindowsSearch.Click, AddressOf jnShowWindowsSearch_Click
    End Sub

End Class
