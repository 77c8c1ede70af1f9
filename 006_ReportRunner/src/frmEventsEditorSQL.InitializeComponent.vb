' The designer code of the SQL rule editor: the controls frmEventsEditorSQL.vb declares (rule name, trigger,
' pre- and after-batch queries, batch file, time window, on/off switch, test and paste buttons), the ones the rule
' list fills (frmEventsListSQL.vb: run-this-batch check box, dates) in a plain layout, and the handlers of
' frmEventsEditorSQL.LoadAndClose.vb and .ButtonHandlers.vb wired to them. (frmEventsEditorSQL.TabbedWindow.Designer.vb builds another, tabbed window.)
Partial Public Class frmEventsEditorSQL

    Friend WithEvents CheckBoxRunThisBatch As DevComponents.DotNetBar.Controls.CheckBoxX
    ''' <summary>
    ''' Both date boxes are set ReadOnly in InitializeComponent, so they show the rule's dates but
    ''' the user cannot edit them.
    ''' </summary>
    Friend WithEvents TextBoxDateCreated As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDateLastUpdated As DevComponents.DotNetBar.Controls.TextBoxX

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.JnLabelRuleName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxRuleName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelOnOff = New DevComponents.DotNetBar.LabelX()
        Me.SwitchButtonEnableDisable = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.JnLabelTriggerQuery = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxTriggerBatchQuery = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonPasteSQLConnection1 = New System.Windows.Forms.Button()
        Me.ButtonPasteODBCConnection1 = New System.Windows.Forms.Button()
        Me.JnButtonTestTriggerQuery = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelBatch = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxBatchTemplate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseBatch = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxRunThisBatch = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelPreBatchQuery = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxPreBatchQuery = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonPasteSQLConnection3 = New System.Windows.Forms.Button()
        Me.ButtonPasteODBCConnection3 = New System.Windows.Forms.Button()
        Me.JnButtonTestPreBatchQuery = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelAfterBatch = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxPostBatchQuery = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonPasteSQLConnection2 = New System.Windows.Forms.Button()
        Me.ButtonPasteODBCConnection2 = New System.Windows.Forms.Button()
        Me.JnButtonPostBatchQuery = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxCanONLYRunBetween = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.LabelStart = New DevComponents.DotNetBar.LabelX()
        Me.TimeStart = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.JnLabelControl9 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TimeEnd = New DevComponents.Editors.DateTimeAdv.DateTimeInput()
        Me.TextBoxDateCreated = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxDateLastUpdated = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelWarningSQL = New DevComponents.DotNetBar.LabelX()
        Me.LabelBottomLeftYellowMessageBox = New System.Windows.Forms.Label()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1: the title bar
        '
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.LabelX1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 40)
        Me.ReflectionImage1.Location = New System.Drawing.Point(4, 4)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(30, 30)
        Me.LabelX1.Location = New System.Drawing.Point(40, 8)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(600, 24)
        Me.LabelX1.Text = "SQL Trigger Rule"
        '
        'GroupBox1: the rule
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 500)
        Me.GroupBox1.Text = "Rule"
        AddRow(Me.JnLabelRuleName, "Rule Name:", Me.TextBoxRuleName, 20, 1)
        Me.LabelOnOff.Location = New System.Drawing.Point(560, 20)
        Me.LabelOnOff.Name = "LabelOnOff"
        Me.LabelOnOff.Size = New System.Drawing.Size(80, 22)
        Me.LabelOnOff.Text = "Active:"
        Me.SwitchButtonEnableDisable.Location = New System.Drawing.Point(640, 20)
        Me.SwitchButtonEnableDisable.Name = "SwitchButtonEnableDisable"
        Me.SwitchButtonEnableDisable.Size = New System.Drawing.Size(90, 22)
        Me.GroupBox1.Controls.Add(Me.LabelOnOff)
        Me.GroupBox1.Controls.Add(Me.SwitchButtonEnableDisable)
        AddRow(Me.JnLabelTriggerQuery, "Trigger Query:", Me.TextBoxTriggerBatchQuery, 52, 3)
        AddButtons(122, Me.ButtonPasteSQLConnection1, "SQL Connection", Me.ButtonPasteODBCConnection1, "ODBC Connection", Me.JnButtonTestTriggerQuery, "Test Trigger Query")
        AddRow(Me.JnLabelBatch, "Run This Batch:", Me.TextBoxBatchTemplate, 152, 1)
        Me.JnButtonBrowseBatch.Location = New System.Drawing.Point(640, 152)
        Me.JnButtonBrowseBatch.Name = "JnButtonBrowseBatch"
        Me.JnButtonBrowseBatch.Size = New System.Drawing.Size(90, 22)
        Me.JnButtonBrowseBatch.Text = "Browse..."
        Me.GroupBox1.Controls.Add(Me.JnButtonBrowseBatch)
        Me.CheckBoxRunThisBatch.Location = New System.Drawing.Point(130, 178)
        Me.CheckBoxRunThisBatch.Name = "CheckBoxRunThisBatch"
        Me.CheckBoxRunThisBatch.Size = New System.Drawing.Size(400, 20)
        Me.CheckBoxRunThisBatch.Text = "Run the batch when the trigger query returns a value"
        Me.GroupBox1.Controls.Add(Me.CheckBoxRunThisBatch)
        AddRow(Me.JnLabelPreBatchQuery, "Pre-Batch Query:", Me.TextBoxPreBatchQuery, 204, 3)
        AddButtons(274, Me.ButtonPasteSQLConnection3, "SQL Connection", Me.ButtonPasteODBCConnection3, "ODBC Connection", Me.JnButtonTestPreBatchQuery, "Test Pre-Batch Query")
        AddRow(Me.JnLabelAfterBatch, "After-Batch Query:", Me.TextBoxPostBatchQuery, 304, 3)
        AddButtons(374, Me.ButtonPasteSQLConnection2, "SQL Connection", Me.ButtonPasteODBCConnection2, "ODBC Connection", Me.JnButtonPostBatchQuery, "Test After-Batch Query")
        Me.CheckBoxCanONLYRunBetween.Location = New System.Drawing.Point(10, 408)
        Me.CheckBoxCanONLYRunBetween.Name = "CheckBoxCanONLYRunBetween"
        Me.CheckBoxCanONLYRunBetween.Size = New System.Drawing.Size(200, 22)
        Me.CheckBoxCanONLYRunBetween.Text = "Can ONLY run between"
        Me.LabelStart.Location = New System.Drawing.Point(220, 408)
        Me.LabelStart.Name = "LabelStart"
        Me.LabelStart.Size = New System.Drawing.Size(40, 22)
        Me.LabelStart.Text = "from"
        Me.TimeStart.Location = New System.Drawing.Point(262, 408)
        Me.TimeStart.Name = "TimeStart"
        Me.TimeStart.Size = New System.Drawing.Size(110, 22)
        Me.JnLabelControl9.Location = New System.Drawing.Point(380, 408)
        Me.JnLabelControl9.Name = "JnLabelControl9"
        Me.JnLabelControl9.Size = New System.Drawing.Size(30, 22)
        Me.JnLabelControl9.Text = "to"
        Me.TimeEnd.Location = New System.Drawing.Point(412, 408)
        Me.TimeEnd.Name = "TimeEnd"
        Me.TimeEnd.Size = New System.Drawing.Size(110, 22)
        For Each timeInput As System.Windows.Forms.DateTimePicker In {Me.TimeStart, Me.TimeEnd}
            timeInput.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            timeInput.CustomFormat = "HH:mm"
            timeInput.ShowUpDown = True
        Next
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxCanONLYRunBetween, Me.LabelStart, Me.TimeStart, Me.JnLabelControl9, Me.TimeEnd})
        Me.TextBoxDateCreated.Location = New System.Drawing.Point(10, 440)
        Me.TextBoxDateCreated.Name = "TextBoxDateCreated"
        Me.TextBoxDateCreated.ReadOnly = True
        Me.TextBoxDateCreated.Size = New System.Drawing.Size(250, 22)
        Me.TextBoxDateCreated.WatermarkText = "Date created"
        Me.TextBoxDateLastUpdated.Location = New System.Drawing.Point(270, 440)
        Me.TextBoxDateLastUpdated.Name = "TextBoxDateLastUpdated"
        Me.TextBoxDateLastUpdated.ReadOnly = True
        Me.TextBoxDateLastUpdated.Size = New System.Drawing.Size(250, 22)
        Me.TextBoxDateLastUpdated.WatermarkText = "Date last updated"
        Me.LabelWarningSQL.Location = New System.Drawing.Point(10, 470)
        Me.LabelWarningSQL.Name = "LabelWarningSQL"
        Me.LabelWarningSQL.Size = New System.Drawing.Size(720, 22)
        Me.LabelWarningSQL.Text = "Each query box holds its connection string on the first line and the query after it."
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxDateCreated, Me.TextBoxDateLastUpdated, Me.LabelWarningSQL})
        '
        'Panel2: the buttons
        '
        Me.Panel2.Controls.Add(Me.LabelBottomLeftYellowMessageBox)
        Me.Panel2.Controls.Add(Me.JnButtonOK)
        Me.Panel2.Controls.Add(Me.JnButtonCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(760, 40)
        Me.LabelBottomLeftYellowMessageBox.Location = New System.Drawing.Point(8, 10)
        Me.LabelBottomLeftYellowMessageBox.Name = "LabelBottomLeftYellowMessageBox"
        Me.LabelBottomLeftYellowMessageBox.Size = New System.Drawing.Size(480, 20)
        Me.JnButtonOK.Location = New System.Drawing.Point(560, 8)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonOK.Text = "OK"
        Me.JnButtonCancel.Location = New System.Drawing.Point(660, 8)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonCancel.Text = "Cancel"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = ""
        '
        'frmEventsEditorSQL
        '
        Me.ClientSize = New System.Drawing.Size(760, 600)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmEventsEditorSQL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SQL Trigger Rule"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

        AddHandler Me.Load, AddressOf frmEventsEditor_Load
        AddHandler Me.Activated, AddressOf frmEventsEditor_Activated
        AddHandler Me.FormClosing, AddressOf frmEventsEditor_FormClosing
        AddHandler Me.JnButtonOK.Click, AddressOf JnButtonOK_Click
        AddHandler Me.JnButtonBrowseBatch.Click, AddressOf JnButtonBrowseBatchFileName_Click
        AddHandler Me.JnButtonTestTriggerQuery.Click, AddressOf JnButtonTestTriggerQuery_Click
        AddHandler Me.JnButtonPostBatchQuery.Click, AddressOf JnButtonTestPostQuery_Click
        AddHandler Me.ButtonPasteSQLConnection1.Click, AddressOf ButtonPasteSQLConnection1_Click
        AddHandler Me.ButtonPasteODBCConnection1.Click, AddressOf ButtonPasteODBCConnection1_Click
        AddHandler Me.ButtonPasteSQLConnection2.Click, AddressOf ButtonPasteSQLConnection2_Click
        AddHandler Me.ButtonPasteODBCConnection2.Click, AddressOf ButtonPasteODBCConnection2_Click
        AddHandler Me.ButtonPasteSQLConnection3.Click, AddressOf ButtonPasteSQLConnection3_Click
        AddHandler Me.ButtonPasteODBCConnection3.Click, AddressOf ButtonPasteODBCConnection3_Click
    End Sub

    ''' <summary>A label and its text box on one row of the rule group; a box of more than one line is a query box.</summary>
    Private Sub AddRow(ByVal label As System.Windows.Forms.Control, ByVal strLabel As String, ByVal box As DevComponents.DotNetBar.Controls.TextBoxX, ByVal intTop As Integer, ByVal intLines As Integer)
        label.Location = New System.Drawing.Point(10, intTop)
        label.Size = New System.Drawing.Size(118, 22)
        label.Text = strLabel
        box.Location = New System.Drawing.Point(130, intTop)
        ' A multi-line box is 600 wide and 22 pixels tall per line, so 3 lines give 600 by 66; a
        ' single-line box is 420 wide and ends at 550, which leaves room for the Browse button at
        ' 640 on the batch row.
        box.Size = New System.Drawing.Size(If(intLines > 1, 600, 420), 22 * intLines)
        box.Multiline = intLines > 1
        ' Enter must add a line in a query box, because the box holds the connection string on its
        ' first line and the query on the lines after it.
        box.AcceptsReturn = intLines > 1
        box.ScrollBars = If(intLines > 1, System.Windows.Forms.ScrollBars.Vertical, System.Windows.Forms.ScrollBars.None)
        Me.GroupBox1.Controls.Add(label)
        Me.GroupBox1.Controls.Add(box)
    End Sub

    ''' <summary>The three buttons under a query box: paste a SQL Server connection, paste an ODBC connection, test.</summary>
    Private Sub AddButtons(ByVal intTop As Integer, ByVal pasteSql As System.Windows.Forms.Control, ByVal strSql As String, ByVal pasteOdbc As System.Windows.Forms.Control, ByVal strOdbc As String, ByVal test As System.Windows.Forms.Control, ByVal strTest As String)
        Dim intLeft As Integer = 130
        For Each button As System.Windows.Forms.Control In {pasteSql, pasteOdbc, test}
            button.Location = New System.Drawing.Point(intLeft, intTop)
            button.Size = New System.Drawing.Size(150, 24)
            ' A step of 160 for 150-wide buttons leaves 10-pixel gaps, with left edges at 130, 290
            ' and 450.
            intLeft += 160
            Me.GroupBox1.Controls.Add(button)
        Next
        pasteSql.Text = strSql
        pasteOdbc.Text = strOdbc
        test.Text = strTest
    End Sub

End Class
