Imports Singletons

' The designer code of the mail rule list: the controls frmEventsListMail.designer.vb declares (grid, binding source,
' title bar, New/Edit/Delete/Close buttons) and the ones its code uses (tool strip, header picture, the grid's rule
' columns colMail_*), in a plain layout, with the handlers of frmEventsListMail.EditRule.vb and .ButtonsAndLoad.vb wired. The grid's
' columns are the columns of the rules file (ReportRunner_MailRulesList.xml) under the names the mail check reads
' (jnClassMailParseAndRunMod.vb); a parse row's columns carry the row's number.
Partial Public Class frmEventsListMail

    ''' <summary>
    ''' Builds the mail rule list in code: a title panel docked at the top, a button panel at the
    ''' bottom, and a read-only grid filling a "Rules" group box. Each rule column is made by
    ''' MailRuleColumn and bound to a data column whose name comes from a StringResources lookup or,
    ''' for the last three, a literal. The columns are added to the grid in the order declared here,
    ''' and the form's event handlers are attached only after layout resumes. The grid cannot add,
    ''' delete or edit rows itself, so rules change only through New, Edit and Delete.
    ''' jnDataTableTopFailSafeRows walks these grid columns to build the rules table, so the columns
    ''' must be in the grid before that runs.
    ''' </summary>
    Friend WithEvents jnToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents PictureBoxHeader As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Bound to the same key lookup (111163) that New fills with a fresh Guid string and that
    ''' jnDeleteNamedSearchItem compares, so all three must keep using one name.
    ''' </summary>
    Friend WithEvents colMail_Key As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' After the editor closes, New checks this column: if its trimmed value is empty (for example
    ''' "   "), the new row is deleted again.
    ''' </summary>
    Friend WithEvents colMail_Rule_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Server As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Port As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_SSL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Password As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Search_And_Or As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_From_Address_Contains As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Message_Contains As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Subject_Contains As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Batch As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' First of ten parse groups; its field names carry no digit, but its data column names end in
    ''' "1", like every other member of the group.
    ''' </summary>
    Friend WithEvents colMail_Parse_This_Part As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Groups 2 to 10 carry their digit in both the field name and the data column, so this field
    ''' binds to the part lookup followed by "2".
    ''' </summary>
    Friend WithEvents colMail_Parse_This_Part2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_This_Part9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field9 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The ten groups share five lookups and differ only by suffix. If two groups got the same
    ''' suffix, Contains would add just one table column, and both grid columns would bind to it.
    ''' </summary>
    Friend WithEvents colMail_Parse_This_Part10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_After_This_Text10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Parse_Before_This_Text10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Record10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMail_Edit_This_Field10 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' jnDataTableTopFailSafeRows finds this column by reference (Is) to give it the default
    ''' "FALSE". It only matches if this field is the instance that was added to the grid.
    ''' </summary>
    Friend WithEvents colMail_Auto_Reply_To_From_Address As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' The same reference check gives this column the default "FALSE", while every other rule
    ''' column defaults to empty text.
    ''' </summary>
    Friend WithEvents colMail_Delete_Email_After_Processing As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Bound to a literal data column name rather than a lookup, and that literal is also its
    ''' header.
    ''' </summary>
    Friend WithEvents colMail_Status As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Bound to the literal "DateCreated", so the table column and the header are both that text.
    ''' </summary>
    Friend WithEvents colMail_Date_Created As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Bound to the literal "DateLastUpdated", the same way as the two columns above.
    ''' </summary>
    Friend WithEvents colMail_Date_Last_Updated As System.Windows.Forms.DataGridViewTextBoxColumn

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBoxHeader = New System.Windows.Forms.PictureBox()
        Me.JnButtonCloseGC = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnToolStrip = New System.Windows.Forms.ToolStrip()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonNew = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEdit = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonDelete = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewEvents = New System.Windows.Forms.DataGridView()
        Me.BindingSourceEventsMailRules = New System.Windows.Forms.BindingSource(Me.components)
        Me.colMail_Key = MailRuleColumn("colMail_Key", StringResources.GetString(111163))
        Me.colMail_Rule_Name = MailRuleColumn("colMail_Rule_Name", StringResources.GetString(233972))
        Me.colMail_Server = MailRuleColumn("colMail_Server", StringResources.GetString(217497))
        Me.colMail_Port = MailRuleColumn("colMail_Port", StringResources.GetString(236167))
        Me.colMail_SSL = MailRuleColumn("colMail_SSL", StringResources.GetString(236083))
        Me.colMail_ID = MailRuleColumn("colMail_ID", StringResources.GetString(236062))
        Me.colMail_Password = MailRuleColumn("colMail_Password", StringResources.GetString(236096))
        Me.colMail_Search_And_Or = MailRuleColumn("colMail_Search_And_Or", StringResources.GetString(236184))
        Me.colMail_From_Address_Contains = MailRuleColumn("colMail_From_Address_Contains", StringResources.GetString(236215))
        Me.colMail_Message_Contains = MailRuleColumn("colMail_Message_Contains", StringResources.GetString(236262))
        Me.colMail_Subject_Contains = MailRuleColumn("colMail_Subject_Contains", StringResources.GetString(236301))
        Me.colMail_Edit_This_Batch = MailRuleColumn("colMail_Edit_This_Batch", StringResources.GetString(236340))
        Me.colMail_Parse_This_Part = MailRuleColumn("colMail_Parse_This_Part", StringResources.GetString(264534) & "1")
        Me.colMail_Parse_After_This_Text = MailRuleColumn("colMail_Parse_After_This_Text", StringResources.GetString(264569) & "1")
        Me.colMail_Parse_Before_This_Text = MailRuleColumn("colMail_Parse_Before_This_Text", StringResources.GetString(264616) & "1")
        Me.colMail_Edit_This_Record = MailRuleColumn("colMail_Edit_This_Record", StringResources.GetString(264730) & "1")
        Me.colMail_Edit_This_Field = MailRuleColumn("colMail_Edit_This_Field", StringResources.GetString(264766) & "1")
        Me.colMail_Parse_This_Part2 = MailRuleColumn("colMail_Parse_This_Part2", StringResources.GetString(264534) & "2")
        Me.colMail_Parse_After_This_Text2 = MailRuleColumn("colMail_Parse_After_This_Text2", StringResources.GetString(264569) & "2")
        Me.colMail_Parse_Before_This_Text2 = MailRuleColumn("colMail_Parse_Before_This_Text2", StringResources.GetString(264616) & "2")
        Me.colMail_Edit_This_Record2 = MailRuleColumn("colMail_Edit_This_Record2", StringResources.GetString(264730) & "2")
        Me.colMail_Edit_This_Field2 = MailRuleColumn("colMail_Edit_This_Field2", StringResources.GetString(264766) & "2")
        Me.colMail_Parse_This_Part3 = MailRuleColumn("colMail_Parse_This_Part3", StringResources.GetString(264534) & "3")
        Me.colMail_Parse_After_This_Text3 = MailRuleColumn("colMail_Parse_After_This_Text3", StringResources.GetString(264569) & "3")
        Me.colMail_Parse_Before_This_Text3 = MailRuleColumn("colMail_Parse_Before_This_Text3", StringResources.GetString(264616) & "3")
        Me.colMail_Edit_This_Record3 = MailRuleColumn("colMail_Edit_This_Record3", StringResources.GetString(264730) & "3")
        Me.colMail_Edit_This_Field3 = MailRuleColumn("colMail_Edit_This_Field3", StringResources.GetString(264766) & "3")
        Me.colMail_Parse_This_Part4 = MailRuleColumn("colMail_Parse_This_Part4", StringResources.GetString(264534) & "4")
        Me.colMail_Parse_After_This_Text4 = MailRuleColumn("colMail_Parse_After_This_Text4", StringResources.GetString(264569) & "4")
        Me.colMail_Parse_Before_This_Text4 = MailRuleColumn("colMail_Parse_Before_This_Text4", StringResources.GetString(264616) & "4")
        Me.colMail_Edit_This_Record4 = MailRuleColumn("colMail_Edit_This_Record4", StringResources.GetString(264730) & "4")
        Me.colMail_Edit_This_Field4 = MailRuleColumn("colMail_Edit_This_Field4", StringResources.GetString(264766) & "4")
        Me.colMail_Parse_This_Part5 = MailRuleColumn("colMail_Parse_This_Part5", StringResources.GetString(264534) & "5")
        Me.colMail_Parse_After_This_Text5 = MailRuleColumn("colMail_Parse_After_This_Text5", StringResources.GetString(264569) & "5")
        Me.colMail_Parse_Before_This_Text5 = MailRuleColumn("colMail_Parse_Before_This_Text5", StringResources.GetString(264616) & "5")
        Me.colMail_Edit_This_Record5 = MailRuleColumn("colMail_Edit_This_Record5", StringResources.GetString(264730) & "5")
        Me.colMail_Edit_This_Field5 = MailRuleColumn("colMail_Edit_This_Field5", StringResources.GetString(264766) & "5")
        Me.colMail_Parse_This_Part6 = MailRuleColumn("colMail_Parse_This_Part6", StringResources.GetString(264534) & "6")
        Me.colMail_Parse_After_This_Text6 = MailRuleColumn("colMail_Parse_After_This_Text6", StringResources.GetString(264569) & "6")
        Me.colMail_Parse_Before_This_Text6 = MailRuleColumn("colMail_Parse_Before_This_Text6", StringResources.GetString(264616) & "6")
        Me.colMail_Edit_This_Record6 = MailRuleColumn("colMail_Edit_This_Record6", StringResources.GetString(264730) & "6")
        Me.colMail_Edit_This_Field6 = MailRuleColumn("colMail_Edit_This_Field6", StringResources.GetString(264766) & "6")
        Me.colMail_Parse_This_Part7 = MailRuleColumn("colMail_Parse_This_Part7", StringResources.GetString(264534) & "7")
        Me.colMail_Parse_After_This_Text7 = MailRuleColumn("colMail_Parse_After_This_Text7", StringResources.GetString(264569) & "7")
        Me.colMail_Parse_Before_This_Text7 = MailRuleColumn("colMail_Parse_Before_This_Text7", StringResources.GetString(264616) & "7")
        Me.colMail_Edit_This_Record7 = MailRuleColumn("colMail_Edit_This_Record7", StringResources.GetString(264730) & "7")
        Me.colMail_Edit_This_Field7 = MailRuleColumn("colMail_Edit_This_Field7", StringResources.GetString(264766) & "7")
        Me.colMail_Parse_This_Part8 = MailRuleColumn("colMail_Parse_This_Part8", StringResources.GetString(264534) & "8")
        Me.colMail_Parse_After_This_Text8 = MailRuleColumn("colMail_Parse_After_This_Text8", StringResources.GetString(264569) & "8")
        Me.colMail_Parse_Before_This_Text8 = MailRuleColumn("colMail_Parse_Before_This_Text8", StringResources.GetString(264616) & "8")
        Me.colMail_Edit_This_Record8 = MailRuleColumn("colMail_Edit_This_Record8", StringResources.GetString(264730) & "8")
        Me.colMail_Edit_This_Field8 = MailRuleColumn("colMail_Edit_This_Field8", StringResources.GetString(264766) & "8")
        Me.colMail_Parse_This_Part9 = MailRuleColumn("colMail_Parse_This_Part9", StringResources.GetString(264534) & "9")
        Me.colMail_Parse_After_This_Text9 = MailRuleColumn("colMail_Parse_After_This_Text9", StringResources.GetString(264569) & "9")
        Me.colMail_Parse_Before_This_Text9 = MailRuleColumn("colMail_Parse_Before_This_Text9", StringResources.GetString(264616) & "9")
        Me.colMail_Edit_This_Record9 = MailRuleColumn("colMail_Edit_This_Record9", StringResources.GetString(264730) & "9")
        Me.colMail_Edit_This_Field9 = MailRuleColumn("colMail_Edit_This_Field9", StringResources.GetString(264766) & "9")
        Me.colMail_Parse_This_Part10 = MailRuleColumn("colMail_Parse_This_Part10", StringResources.GetString(264534) & "10")
        Me.colMail_Parse_After_This_Text10 = MailRuleColumn("colMail_Parse_After_This_Text10", StringResources.GetString(264569) & "10")
        Me.colMail_Parse_Before_This_Text10 = MailRuleColumn("colMail_Parse_Before_This_Text10", StringResources.GetString(264616) & "10")
        Me.colMail_Edit_This_Record10 = MailRuleColumn("colMail_Edit_This_Record10", StringResources.GetString(264730) & "10")
        Me.colMail_Edit_This_Field10 = MailRuleColumn("colMail_Edit_This_Field10", StringResources.GetString(264766) & "10")
        Me.colMail_Auto_Reply_To_From_Address = MailRuleColumn("colMail_Auto_Reply_To_From_Address", StringResources.GetString(238307))
        Me.colMail_Delete_Email_After_Processing = MailRuleColumn("colMail_Delete_Email_After_Processing", StringResources.GetString(238352))
        Me.colMail_Status = MailRuleColumn("colMail_Status", "Status")
        Me.colMail_Date_Created = MailRuleColumn("colMail_Date_Created", "DateCreated")
        Me.colMail_Date_Last_Updated = MailRuleColumn("colMail_Date_Last_Updated", "DateLastUpdated")
        CType(Me.DataGridViewEvents, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1: the title bar
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 40)
        Me.ReflectionImage1.Location = New System.Drawing.Point(4, 4)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(30, 30)
        Me.Label1.Location = New System.Drawing.Point(40, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 24)
        Me.Label1.Text = "Mail Event Rules"
        Me.PictureBoxHeader.Location = New System.Drawing.Point(860, 4)
        Me.PictureBoxHeader.Name = "PictureBoxHeader"
        Me.PictureBoxHeader.Size = New System.Drawing.Size(30, 30)
        Me.PictureBoxHeader.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.JnButtonCloseGC.Location = New System.Drawing.Point(900, 8)
        Me.JnButtonCloseGC.Name = "JnButtonCloseGC"
        Me.JnButtonCloseGC.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonCloseGC.Text = "Close"
        Me.jnToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.jnToolStrip.Location = New System.Drawing.Point(650, 8)
        Me.jnToolStrip.Name = "jnToolStrip"
        Me.jnToolStrip.Visible = False
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReflectionImage1, Me.Label1, Me.PictureBoxHeader, Me.JnButtonCloseGC, Me.jnToolStrip})
        '
        'Panel2: the rule buttons
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1000, 40)
        Me.JnButtonNew.Location = New System.Drawing.Point(8, 8)
        Me.JnButtonNew.Name = "JnButtonNew"
        Me.JnButtonNew.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonNew.Text = "New"
        Me.JnButtonEdit.Location = New System.Drawing.Point(108, 8)
        Me.JnButtonEdit.Name = "JnButtonEdit"
        Me.JnButtonEdit.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonEdit.Text = "Edit"
        Me.JnButtonDelete.Location = New System.Drawing.Point(208, 8)
        Me.JnButtonDelete.Name = "JnButtonDelete"
        Me.JnButtonDelete.Size = New System.Drawing.Size(90, 24)
        Me.JnButtonDelete.Text = "Delete"
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.JnButtonNew, Me.JnButtonEdit, Me.JnButtonDelete})
        '
        'GroupBox2: the rules
        '
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Text = "Rules"
        Me.DataGridViewEvents.AllowUserToAddRows = False
        Me.DataGridViewEvents.AllowUserToDeleteRows = False
        Me.DataGridViewEvents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewEvents.Name = "DataGridViewEvents"
        Me.DataGridViewEvents.ReadOnly = True
        Me.DataGridViewEvents.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colMail_Key,
            Me.colMail_Rule_Name, Me.colMail_Server, Me.colMail_Port, Me.colMail_SSL, Me.colMail_ID, Me.colMail_Password,
            Me.colMail_Search_And_Or, Me.colMail_From_Address_Contains, Me.colMail_Message_Contains, Me.colMail_Subject_Contains, Me.colMail_Edit_This_Batch, Me.colMail_Parse_This_Part,
            Me.colMail_Parse_After_This_Text, Me.colMail_Parse_Before_This_Text, Me.colMail_Edit_This_Record, Me.colMail_Edit_This_Field, Me.colMail_Parse_This_Part2, Me.colMail_Parse_After_This_Text2,
            Me.colMail_Parse_Before_This_Text2, Me.colMail_Edit_This_Record2, Me.colMail_Edit_This_Field2, Me.colMail_Parse_This_Part3, Me.colMail_Parse_After_This_Text3, Me.colMail_Parse_Before_This_Text3,
            Me.colMail_Edit_This_Record3, Me.colMail_Edit_This_Field3, Me.colMail_Parse_This_Part4, Me.colMail_Parse_After_This_Text4, Me.colMail_Parse_Before_This_Text4, Me.colMail_Edit_This_Record4,
            Me.colMail_Edit_This_Field4, Me.colMail_Parse_This_Part5, Me.colMail_Parse_After_This_Text5, Me.colMail_Parse_Before_This_Text5, Me.colMail_Edit_This_Record5, Me.colMail_Edit_This_Field5,
            Me.colMail_Parse_This_Part6, Me.colMail_Parse_After_This_Text6, Me.colMail_Parse_Before_This_Text6, Me.colMail_Edit_This_Record6, Me.colMail_Edit_This_Field6, Me.colMail_Parse_This_Part7,
            Me.colMail_Parse_After_This_Text7, Me.colMail_Parse_Before_This_Text7, Me.colMail_Edit_This_Record7, Me.colMail_Edit_This_Field7, Me.colMail_Parse_This_Part8, Me.colMail_Parse_After_This_Text8,
            Me.colMail_Parse_Before_This_Text8, Me.colMail_Edit_This_Record8, Me.colMail_Edit_This_Field8, Me.colMail_Parse_This_Part9, Me.colMail_Parse_After_This_Text9, Me.colMail_Parse_Before_This_Text9,
            Me.colMail_Edit_This_Record9, Me.colMail_Edit_This_Field9, Me.colMail_Parse_This_Part10, Me.colMail_Parse_After_This_Text10, Me.colMail_Parse_Before_This_Text10, Me.colMail_Edit_This_Record10,
            Me.colMail_Edit_This_Field10, Me.colMail_Auto_Reply_To_From_Address, Me.colMail_Delete_Email_After_Processing, Me.colMail_Status, Me.colMail_Date_Created, Me.colMail_Date_Last_Updated})
        Me.GroupBox2.Controls.Add(Me.DataGridViewEvents)
        '
        'frmEventsListMail
        '
        Me.ClientSize = New System.Drawing.Size(1000, 500)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmEventsListMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mail Event Rules"
        CType(Me.DataGridViewEvents, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

        AddHandler Me.Load, AddressOf frmEventsList_Load
        AddHandler Me.Activated, AddressOf frmEventsList_Activated
        AddHandler Me.JnButtonNew.Click, AddressOf JnButtonNew_Click
        AddHandler Me.JnButtonEdit.Click, AddressOf JnButtonEdit_Click
        AddHandler Me.JnButtonDelete.Click, AddressOf JnButtonDelete_Click
        AddHandler Me.JnButtonCloseGC.Click, AddressOf JnButtonCloseGC_Click
    End Sub

    ''' <summary>A grid column bound to a column of the rules file; its header is that column's name until the
    ''' list renames the headers it shows.</summary>
    Private Shared Function MailRuleColumn(ByVal strName As String, ByVal strDataColumn As String) As System.Windows.Forms.DataGridViewTextBoxColumn
        ' The header starts out equal to the data column name. For example, the second parse
        ' group's first column shows the part lookup's text followed by "2" until the list renames
        ' its headers.
        Return New System.Windows.Forms.DataGridViewTextBoxColumn With {.Name = strName, .DataPropertyName = strDataColumn, .HeaderText = strDataColumn}
    End Function

End Class
