Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Report_Runner
Imports Xunit

' The event rules' jobs run through the program's own code: the file, SQL and mail rule lists and their editors (the
' windows as the Batch window opens them, driven through their buttons), the checks that put a rule's batch into the
' event server's input queue, and the mail sender. The mail jobs use the local mail servers that .ci/run starts (POP3
' 127.0.0.1:1110, IMAP 127.0.0.1:1143, SMTP 127.0.0.1:2525 delivering into the same mailbox, /tmp/events-mail, user
' testuser / secret); the SQL rule jobs use the local PostgreSQL (127.0.0.1:5439, database events) through unixODBC's
' PostgreSQL driver. Most members are Friend: they are reached by name.
Public Class EventsTests

    ''' <summary>
    ''' The assembly under test, found through one of its public types, so that its Friend types can
    ''' be fetched by their full names with GetType.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassSQL).Assembly
    ''' <summary>
    ''' If with two arguments falls back only when the variable is unset (Nothing), so an empty
    ''' value is used as it stands; the mail test reads the mailbox's "new" and ".Sent" folders
    ''' under this path.
    ''' </summary>
    Private Shared ReadOnly MailUserDir As String = If(Environment.GetEnvironmentVariable("EVENTS_MAILDIR"), "/tmp/events-mail/mail/testuser/Maildir")

    ''' <summary>
    ''' Calls a method by name, on an instance or, when the target is a Type, as a Shared method
    ''' with no instance. The overload is picked from the runtime types of the arguments, so no
    ''' argument may be Nothing (a.GetType() would throw), and with no arguments the parameterless
    ''' overload is taken. When nothing matches, GetMethod returns Nothing and the Invoke fails.
    ''' </summary>
    Private Shared Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return t.GetMethod(name, AnyMember, Nothing, args.Select(Function(a) a.GetType()).ToArray(), Nothing).Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    ''' <summary>
    ''' The program's own My.Application object, read by name from its My.MyProject type; the tests
    ''' set its folder and licence fields through it.
    ''' </summary>
    Private Shared ReadOnly Property MyApplication As Object
        Get
            Return Member(Program.GetType("Report_Runner.My.MyProject"), "Application")
        End Get
    End Property

    ''' <summary>The default instance of a form, as My.Forms gives it to the Batch window.</summary>
    Private Shared Function DefaultForm(ByVal name As String) As Form
        ' My.Forms creates a default instance on first read and hands back the same one on later
        ' reads until it is disposed, so the test and the list window both reach this one form.
        Return CType(Member(Member(Program.GetType("Report_Runner.My.MyProject"), "Forms"), name), Form)
    End Function

    ''' <summary>
    ''' Assigning Nothing to a My.Forms property disposes its default instance, so the next read, in
    ''' this test or the next, builds a new form with no handlers or state left over.
    ''' </summary>
    Private Shared Sub DisposeDefaultForm(ByVal name As String)
        Dim forms As Object = Member(Program.GetType("Report_Runner.My.MyProject"), "Forms")
        forms.GetType().GetProperty(name, AnyMember).SetValue(forms, Nothing)
    End Sub

    ''' <summary>A settings folder and input queue of their own for each test.</summary>
    Private Shared Function NewSettings() As String
        ' Each call gives a new folder, so rule files saved by one test are never read by another.
        Dim folder As String = NewFolder("events")
        SetMember(MyApplication, "gAppSettingsFolder", folder)
        ' The queue folder exists before any check runs, so Directory.GetFiles on it returns an
        ' empty list rather than throwing when nothing was queued.
        Directory.CreateDirectory(Path.Combine(folder, "Queue"))
        SetMember(MyApplication, "gEventServerInputQueue", Path.Combine(folder, "Queue"))
        Return folder
    End Function

    ''' <summary>Runs the action in the dialog the moment it is shown (a modal dialog is driven from inside).</summary>
    Private Shared Sub WhenShown(ByVal dialog As Form, ByVal action As Action(Of Form))
        ' Declared first so that the lambda can refer to itself when it removes itself.
        Dim handler As EventHandler = Nothing
        handler = Sub(sender, e)
                      ' The handler removes itself before it acts: a second New click shows the
                      ' same default editor again, and only the action queued for that second
                      ' opening should run then.
                      RemoveHandler dialog.Shown, handler
                      action(dialog)
                  End Sub
        ' Shown is raised inside ShowDialog's modal loop, so the action drives the dialog while
        ' the clicking test code is still blocked waiting for it to close.
        AddHandler dialog.Shown, handler
    End Sub

    Private Shared Function Control(ByVal frm As Form, ByVal name As String) As Control
        Return CType(Member(frm, name), Control)
    End Function

    Private Shared Sub Click(ByVal frm As Form, ByVal name As String)
        ' PerformClick raises Click only for a button that can be selected (visible and enabled),
        ' and a click that opens a modal dialog returns only once that dialog closes.
        CType(Control(frm, name), Button).PerformClick()
        ' Pumps the messages the click left queued, so the test reads the windows after they have
        ' handled them.
        Application.DoEvents()
    End Sub

    ''' <summary>Answers the next message box with the button of that text (a modal box is answered from a timer); with
    ''' every, each message box until the timer is stopped.</summary>
    Private Shared Function AnswerNextMessageBox(ByVal answer As String, Optional ByVal every As Boolean = False) As Timer
        ' A WinForms timer ticks on the UI thread, and the message loop of a modal box keeps those
        ' ticks coming while the code that opened the box is blocked.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub(sender, e)
                                   For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       ' The box's buttons may sit inside panels, so every nested
                                       ' control is searched; the ampersand is stripped so that a
                                       ' caption such as "&Yes" matches "Yes".
                                       Dim button As Button = AllControls(openForm).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
                                       ' Only modal forms are answered, so the open list window's
                                       ' own buttons are never clicked even when their text
                                       ' matches.
                                       If button IsNot Nothing AndAlso openForm.Modal Then
                                           ' In single mode the timer stops before clicking, so a
                                           ' tick that arrives while the click is still being
                                           ' handled cannot answer a second box.
                                           If Not every Then timer.Stop()
                                           button.PerformClick()
                                           ' At most one box is answered per tick; with every set,
                                           ' later boxes are taken on later ticks.
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
        ' Returned so the caller can stop an every-mode timer, or check that a single-mode timer
        ' is still enabled because no box ever came.
        Return timer
    End Function

    Private Shared Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        ' Depth first, each control listed before its children.
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(AllControls(child)))
    End Function

    ''' <summary>Runs the action in the modal dialog of that class once it is open (a dialog the code creates itself).</summary>
    Private Shared Sub WhenModalShown(ByVal formName As String, ByVal action As Action(Of Form))
        ' For dialogs made inside the code under test, which the test cannot reach before they
        ' appear, the timer polls the open forms for a visible one whose class has this short
        ' name, without namespace.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub(sender, e)
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = formName AndAlso f.Visible)
                                   If dialog IsNot Nothing Then
                                       ' Stopped before the action runs, because the action may
                                       ' itself open modal loops in which further ticks would
                                       ' otherwise fire and run it twice.
                                       timer.Stop()
                                       action(dialog)
                                   End If
                               End Sub
        timer.Start()
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------
    ' File rules

    <Fact>
    Public Sub FileRuleList_NewRulesFromTheEditor_AreSavedWhenTheListCloses()
        ' New settings folder, so both the list and the rules file start empty.
        Dim settings As String = NewSettings()
        Dim batch As String = Path.Combine(settings, "Orders.xml")
        Dim list As Form = DefaultForm("frmEventsListFiles")
        ' The list is shown modelessly so that its buttons can be clicked; DoEvents lets it finish
        ' loading before the first click.
        list.Show()
        Application.DoEvents()
        ' The editor's handler goes on before New is clicked, because the click blocks while the
        ' editor is open.
        WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                           Control(editor, "TextBoxRuleName").Text = "Orders arrived"
                                                           Control(editor, "TextBoxWatchThisFile").Text = "/data/in/orders.csv"
                                                           Control(editor, "TextBoxBatchTemplate").Text = batch
                                                           CType(Control(editor, "RadioButtonMoveFile"), CheckBox).Checked = True
                                                           Control(editor, "TextBoxMoveToDirectory").Text = "/data/done"
                                                           CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = True
                                                           ' OK closes the editor, so the New click returns
                                                           ' with the rule added to the list.
                                                           Click(editor, "JnButtonOK")
                                                       End Sub)
        Click(list, "JnButtonNew")
        ' A second rule, listed before the first by name.
        WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                           Control(editor, "TextBoxRuleName").Text = "Invoices arrived"
                                                           CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = False
                                                           Click(editor, "JnButtonOK")
                                                       End Sub)
        Click(list, "JnButtonNew")
        ' One grid row for each of the two rules.
        Assert.Equal(2, CType(Control(list, "DataGridViewEvents"), DataGridView).Rows.Count)
        ' Closing the list is what writes the rules file read below.
        Click(list, "JnButtonCloseGC")

        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "XMLEventsFileRules.xml"))
        ' The file keeps the rules in the order they were added, whatever order the grid shows
        ' them in.
        Assert.Equal({"Orders arrived", "Invoices arrived"}, saved.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Rulename"))).ToArray())
        ' Each new rule is given its own key.
        Assert.Equal(2, saved.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PrimaryKey"))).Distinct().Count())
        Dim rule As DataRow = saved.Tables(0).Rows(0)
        Assert.Equal("/data/in/orders.csv", rule("WatchThisFileName"))
        Assert.Equal(batch, rule("RunThisBatch"))
        ' The move and delete choices are saved as "1" and "0" text, while the enable switch is
        ' saved as "True".
        Assert.Equal("1", rule("FlagMoveFile"))
        Assert.Equal("0", rule("DeleteFileYesNo"))
        Assert.Equal("True", rule("ActiveInactiveStatus"))
        ' After closing, the list is hidden; it is disposed separately so the next test gets a new
        ' one.
        Assert.False(list.Visible)
        DisposeDefaultForm("frmEventsListFiles")
    End Sub

    <Fact>
    Public Sub FileRuleList_ASaveThatFails_KeepsTheListOpenWithItsRules()
        Dim settings As String = NewSettings()
        Dim list As Form = DefaultForm("frmEventsListFiles")
        list.Show()
        Application.DoEvents()
        WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                           Control(editor, "TextBoxRuleName").Text = "Unsaved"
                                                           CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = False
                                                           Click(editor, "JnButtonOK")
                                                       End Sub)
        Click(list, "JnButtonNew")
        ' A folder with the rules file's name makes writing that file fail when the list closes.
        Directory.CreateDirectory(Path.Combine(settings, "XMLEventsFileRules.xml"))

        ' Every error box that the failed save raises is answered OK, until the timer is stopped
        ' once the close click returns.
        Dim answering As Timer = AnswerNextMessageBox("OK", every:=True)
        Click(list, "JnButtonCloseGC")
        answering.Stop()

        Assert.False(list.IsDisposed)
        Assert.True(list.Visible)
        ' The rule is still in the list's table, so nothing added before the failed save is lost.
        Assert.Equal("Unsaved", CType(Member(list, "XMLEventsFileRulesDataTable"), DataTable).Rows(0)("Rulename"))
        ' Closed and disposed here, since the failed close left the list open.
        list.Close()
        DisposeDefaultForm("frmEventsListFiles")
    End Sub

    <Fact>
    Public Sub FileRuleEditor_BrowseForTheBatchOfANewRule_StartsInTheBatchesFolder()
        NewSettings()
        ' The batches folder set here is the one the editor's browse dialog should start in.
        Dim batches As String = NewFolder("batches")
        SetMember(MyApplication, "gAppDataBatchesFolder", batches)
        Dim list As Form = DefaultForm("frmEventsListFiles")
        list.Show()
        Application.DoEvents()
        Dim startedIn As String = Nothing
        WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                           ' The save dialog is created by the editor itself,
                                                           ' so it is found by class name from a timer; its
                                                           ' starting folder is read while it is open, and
                                                           ' closing it lets the browse click return.
                                                           WhenModalShown("DialogForm", Sub(dialog)
                                                                                            startedIn = CType(Member(editor, "SaveFileDialog1"), FileDialog).InitialDirectory
                                                                                            dialog.Close()
                                                                                        End Sub)
                                                           Click(editor, "JnButtonBrowseBatchTemplate")
                                                           ' Cancel closes the editor without adding a rule, so
                                                           ' the list's New click returns.
                                                           Click(editor, "JnButtonCancel")
                                                       End Sub)
        Click(list, "JnButtonNew")

        Assert.Equal(batches, startedIn)
        list.Close()
        DisposeDefaultForm("frmEventsListFiles")
    End Sub

    ''' <summary>
    ''' One file rule as the rows of the rules file are written, with the elements named as the
    ''' columns read back. Values are inserted without escaping, so callers pass only plain text and
    ''' paths.
    ''' </summary>
    Private Shared Function FileRule(ByVal name As String, ByVal watched As String, ByVal batch As String, ByVal active As String, ByVal move As String, ByVal moveTo As String, ByVal delete As String, ByVal rename As String) As String
        Return "<EventListenerRules><PrimaryKey>" & Guid.NewGuid().ToString() & "</PrimaryKey><RecordType>0</RecordType><Rulename>" & name &
               "</Rulename><WatchThisFileName>" & watched & "</WatchThisFileName><RunThisBatch>" & batch & "</RunThisBatch><FlagMoveFile>" & move &
               "</FlagMoveFile><MoveToThisDirectory>" & moveTo & "</MoveToThisDirectory><DeleteFileYesNo>" & delete & "</DeleteFileYesNo><RenameFileYesNo>" & rename &
               "</RenameFileYesNo><ActiveInactiveStatus>" & active & "</ActiveInactiveStatus><DateCreated /><DateLastRun /></EventListenerRules>"
    End Function

    Private Shared Function NewFileRulesCheck(ByVal settings As String, ParamArray rules As String()) As Object
        ' The rules file is written before the checker is created; True lets Activator use a
        ' non-public parameterless constructor.
        File.WriteAllText(Path.Combine(settings, "XMLEventsFileRules.xml"), "<?xml version=""1.0"" encoding=""utf-8""?><DocumentElement>" & String.Join("", rules) & "</DocumentElement>")
        Return Activator.CreateInstance(Program.GetType("Report_Runner.jnClassFileParseAndRun"), True)
    End Function

    <Fact>
    Public Sub FileRuleCheck_AWatchedFileQueuesItsBatch_AndIsMovedDeletedOrRenamedAsItsRuleSays()
        Dim settings As String = NewSettings()
        Dim queue As String = Path.Combine(settings, "Queue")
        Dim batch As String = Path.Combine(settings, "Orders.xml")
        File.WriteAllText(batch, "<Batch/>")
        Dim done As String = Directory.CreateDirectory(Path.Combine(settings, "done")).FullName
        Dim moved As String = Path.Combine(settings, "moved.csv"), deleted As String = Path.Combine(settings, "deleted.csv")
        Dim renamed As String = Path.Combine(settings, "renamed.csv"), idle As String = Path.Combine(settings, "idle.csv")
        ' Every watched file exists except the one for the "nothing there" rule.
        For Each watched As String In {moved, deleted, renamed, idle}
            File.WriteAllText(watched, "1,2,3")
        Next
        ' Five cases: three active rules whose files exist (move, delete, rename), an inactive
        ' rule with a file present, and an active rule whose file is absent.
        Dim check As Object = NewFileRulesCheck(settings,
                                                FileRule("move", moved, batch, "True", "1", done, "0", "0"),
                                                FileRule("delete", deleted, batch, "True", "0", "", "1", "0"),
                                                FileRule("rename", renamed, batch, "True", "0", "", "0", "1"),
                                                FileRule("inactive", idle, batch, "False", "0", "", "1", "0"),
                                                FileRule("nothing there", Path.Combine(settings, "absent.csv"), batch, "True", "0", "", "1", "0"))

        CallMember(check, "CheckEvents")

        ' Only the three active rules with a file present queue their batch, so three queue files
        ' appear.
        Assert.Equal(3, Directory.GetFiles(queue).Length)
        ' Each queued file is a copy of the batch file's contents.
        Assert.All(Directory.GetFiles(queue), Sub(queued) Assert.Equal("<Batch/>", File.ReadAllText(queued)))
        Assert.True(File.Exists(Path.Combine(done, "moved.csv")))
        Assert.False(File.Exists(moved))
        Assert.False(File.Exists(deleted))
        Assert.False(File.Exists(renamed))
        ' The renamed file keeps its name as a prefix and gains a suffix; exactly one such file
        ' exists.
        Assert.Single(Directory.GetFiles(settings, "renamed.csv.*"))
        ' The inactive rule left its file in place even though its delete flag is "1".
        Assert.True(File.Exists(idle))
        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "XMLEventsFileRules.xml"))
        ' Only the three rules that ran get a DateLastRun value written back to the rules file.
        Assert.Equal(3, saved.Tables(0).Rows.Cast(Of DataRow)().Count(Function(rule) Convert.ToString(rule("DateLastRun")) <> ""))
    End Sub

    <Fact>
    Public Sub FileRuleCheck_ABatchThatCanNotBeQueued_LeavesTheWatchedFileWhereItIs()
        Dim settings As String = NewSettings()
        Dim watched As String = Path.Combine(settings, "orders.csv")
        File.WriteAllText(watched, "1")
        ' The rule names a batch file that does not exist, and its delete flag is "1".
        Dim check As Object = NewFileRulesCheck(settings, FileRule("no batch", watched, Path.Combine(settings, "missing.xml"), "True", "0", "", "1", "0"))

        CallMember(check, "CheckEvents")

        ' Because the batch could not be queued, the file is not deleted despite the rule's delete
        ' flag.
        Assert.True(File.Exists(watched))
        Assert.Empty(Directory.GetFiles(Path.Combine(settings, "Queue")))
        ' The checker keeps a failed status and a message naming the missing batch.
        Assert.False(CBool(Member(check, "_LastStatus")))
        Assert.Contains("missing.xml", CStr(Member(check, "_LastMessage")))
    End Sub

    <Fact>
    Public Sub EventRuleChecks_StayBehindTheEventLicenceFlags()
        Dim settings As String = NewSettings()
        Dim watched As String = Path.Combine(settings, "orders.csv")
        Dim batch As String = Path.Combine(settings, "Orders.xml")
        File.WriteAllText(watched, "1")
        File.WriteAllText(batch, "<Batch/>")
        ' A rule that would queue its batch if it were checked.
        NewFileRulesCheck(settings, FileRule("licensed only", watched, batch, "True", "0", "", "1", "0"))
        ' The licence flag is left False in the test run.
        Assert.False(CBool(Member(MyApplication, "gFileEventsAuthorized")))

        ' jnCheckEventRules is Shared, so it is called on the type with the queue folder as its
        ' one string argument.
        CallMember(Program.GetType("Report_Runner.jnEventRules"), "jnCheckEventRules", Path.Combine(settings, "Queue"))

        ' With the flag off, the rule is not run: the file stays and nothing is queued.
        Assert.True(File.Exists(watched))
        Assert.Empty(Directory.GetFiles(Path.Combine(settings, "Queue")))
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------
    ' SQL rules

    Private Const OdbcConnection As String = "Driver={PostgreSQL Unicode};Server=127.0.0.1;Port=5439;Database=events;Uid=postgres;Pwd=;Description=DSN Connection"

    ''' <summary>
    ''' One SQL rule as the rules file holds it. The query fields are escaped because they contain
    ''' characters such as "&gt;" and quotes; the other fields go in as they are. Each rule gets a
    ''' new GUID.
    ''' </summary>
    Private Shared Function SqlRule(ByVal name As String, ByVal trigger As String, ByVal batch As String, ByVal pre As String, ByVal after As String, ByVal timeStart As String, ByVal timeEnd As String, ByVal status As String) As String
        Return "<Table><RuleName>" & name & "</RuleName><TriggerBatchQuery>" & Security.SecurityElement.Escape(trigger) & "</TriggerBatchQuery><RunThisBatch>" & batch &
               "</RunThisBatch><PreBatchQuery>" & Security.SecurityElement.Escape(pre) & "</PreBatchQuery><AfterBatchQuery>" & Security.SecurityElement.Escape(after) &
               "</AfterBatchQuery><TimeStart>" & timeStart & "</TimeStart><TimeEnd>" & timeEnd & "</TimeEnd><Status>" & status &
               "</Status><DateCreated /><DateLastUpdated /><GUID>" & Guid.NewGuid().ToString() & "</GUID></Table>"
    End Function

    Private Shared Sub WriteSqlRules(ByVal settings As String, ParamArray rules As String())
        ' The file is written as UTF-16 to match its own declaration, because an XML reader
        ' rejects a file whose encoding disagrees with what it declares.
        File.WriteAllText(Path.Combine(settings, "XMLEventsSQLRules.xml"), "<?xml version=""1.0"" encoding=""utf-16""?><DocumentElement>" & String.Join("", rules) & "</DocumentElement>", Text.Encoding.Unicode)
    End Sub

    <Fact>
    Public Sub SqlRuleList_DeletedRule_IsGoneFromTheSavedRules()
        Dim settings As String = NewSettings()
        ' Two active rules with empty fields, enough for the list to show two rows.
        WriteSqlRules(settings, SqlRule("Keep", "", "", "", "", "", "", "Active"), SqlRule("Remove", "", "", "", "", "", "", "Active"))
        Dim list As Form = DefaultForm("frmEventsListSQL")
        list.Show()
        Application.DoEvents()
        Dim grid As DataGridView = CType(Control(list, "DataGridViewEvents"), DataGridView)
        ' The second row, "Remove", is made current before Delete is clicked.
        grid.CurrentCell = grid.Rows(1).Cells(0)

        ' Answers the delete confirmation with Yes; the timer stops itself after that one box.
        AnswerNextMessageBox("Yes")
        Click(list, "JnButtonDelete")
        Click(list, "JnButtonCloseGC")

        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "XMLEventsSQLRules.xml"))
        Assert.Equal({"Keep"}, saved.Tables(0).Rows.Cast(Of DataRow)().Select(Function(rule) CStr(rule("RuleName"))).ToArray())
        DisposeDefaultForm("frmEventsListSQL")
    End Sub

    <Fact>
    Public Sub SqlRuleList_NewRuleFromTheEditor_IsSavedWithItsKeyQueriesTimeWindowAndStatus()
        Dim settings As String = NewSettings()
        Dim list As Form = DefaultForm("frmEventsListSQL")
        list.Show()
        Application.DoEvents()
        ' The SQL editor is created by the list, so it is found by class name once shown.
        WhenModalShown("frmEventsEditorSQL", Sub(editor)
                                                 Control(editor, "TextBoxRuleName").Text = "Orders ready"
                                                 ' A query box holds a connection string on its first
                                                 ' line and the query after the line break, the same
                                                 ' layout the rule-check test feeds the checker.
                                                 Control(editor, "TextBoxTriggerBatchQuery").Text = OdbcConnection & vbCrLf & "select 1"
                                                 Control(editor, "TextBoxBatchTemplate").Text = "/batches/orders.xml"
                                                 Control(editor, "TextBoxPostBatchQuery").Text = OdbcConnection & vbCrLf & "update orders set status = 'done'"
                                                 CType(Control(editor, "CheckBoxCanONLYRunBetween"), CheckBox).Checked = True
                                                 ' Eight and eighteen hours past midnight, saved
                                                 ' below as "08:00" and "18:00".
                                                 CType(Control(editor, "TimeStart"), DateTimePicker).Value = Today.AddHours(8)
                                                 CType(Control(editor, "TimeEnd"), DateTimePicker).Value = Today.AddHours(18)
                                                 CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = True
                                                 ' The editor asks a question on OK; this timer
                                                 ' answers it Yes from inside the editor's modal
                                                 ' loop.
                                                 AnswerNextMessageBox("Yes")
                                                 Click(editor, "JnButtonOK")
                                             End Sub)
        Click(list, "JnButtonNew")
        Click(list, "JnButtonCloseGC")

        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "XMLEventsSQLRules.xml"))
        ' Only the rule is saved, not the grid's new-row line.
        Dim rule As DataRow = saved.Tables(0).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("Orders ready", rule("RuleName"))
        ' The editor gives a new rule a GUID key.
        Assert.True(Guid.TryParse(CStr(rule("GUID")), Nothing))
        Assert.Equal("/batches/orders.xml", rule("RunThisBatch"))
        Assert.EndsWith("select 1", CStr(rule("TriggerBatchQuery")))
        Assert.EndsWith("update orders set status = 'done'", CStr(rule("AfterBatchQuery")))
        Assert.Equal("08:00", rule("TimeStart"))
        Assert.Equal("18:00", rule("TimeEnd"))
        Assert.Equal("Active", rule("Status"))
        DisposeDefaultForm("frmEventsListSQL")
    End Sub

    <Fact>
    Public Sub SqlRuleList_EditedRule_TakesItsNewBatchAndKeepsItsTimeWindow()
        Dim settings As String = NewSettings()
        ' The first rule has an 08:00–18:00 window; the second has none.
        WriteSqlRules(settings, SqlRule("Nightly", "", "/batches/nightly.xml", "", "", "08:00", "18:00", "Active"), SqlRule("Weekly", "", "/batches/weekly.xml", "", "", "", "", "Active"))
        Dim list As Form = DefaultForm("frmEventsListSQL")
        list.Show()
        Application.DoEvents()
        WhenModalShown("frmEventsEditorSQL", Sub(editor)
                                                 Control(editor, "TextBoxBatchTemplate").Text = "/batches/nightly2.xml"
                                                 AnswerNextMessageBox("Yes")
                                                 Click(editor, "JnButtonOK")
                                             End Sub)
        ' No row is chosen, so Edit works on the current row, here the first rule, "Nightly".
        Click(list, "JnButtonEdit")
        Click(list, "JnButtonCloseGC")

        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "XMLEventsSQLRules.xml"))
        Dim rules As DataRow() = saved.Tables(0).Rows.Cast(Of DataRow)().ToArray()
        ' The edited rule keeps its place in the file, and the other rule is unchanged.
        Assert.Equal({"/batches/nightly2.xml", "/batches/weekly.xml"}, rules.Select(Function(rule) CStr(rule("RunThisBatch"))).ToArray())
        Assert.Equal("08:00", rules(0)("TimeStart"))
        Assert.Equal("18:00", rules(0)("TimeEnd"))
        DisposeDefaultForm("frmEventsListSQL")
    End Sub

    <Fact>
    Public Sub SqlRuleCheck_ATriggeredRuleInsideItsTimeWindow_QueuesItsBatchAndRunsItsQueries()
        Dim settings As String = NewSettings()
        Dim queue As String = Path.Combine(settings, "Queue")
        ' A table name unique to each run; the "N" format gives 32 hex digits without hyphens,
        ' valid in an identifier.
        Dim table As String = "orders_" & Guid.NewGuid().ToString("N")
        Dim setup As New jnClassSQL
        ' Each command resets the connection, query and return code before RUNQUERY, and a return
        ' code of 0 is required before going on.
        For Each command As String In {"create table " & table & " (id int, status text)", "insert into " & table & " values (1, 'new'), (2, 'new')"}
            SetMember(setup, "_ConnectionString", OdbcConnection)
            SetMember(setup, "_CommandQuery", command)
            SetMember(setup, "_LastReturnCode", 0)
            CallMember(setup, "RUNQUERY")
            Assert.Equal(0, CInt(Member(setup, "_LastReturnCode")))
        Next
        Dim batches As String() = {"Triggered.xml", "Inactive.xml", "OutsideWindow.xml", "NoTrigger.xml"}
        For Each batch As String In batches
            File.WriteAllText(Path.Combine(settings, batch), "<Batch>" & batch & "</Batch>")
        Next
        ' The HAVING clause returns a row only while some status is still 'new', so the trigger
        ' fires only until the pre-batch query has moved those rows on.
        Dim trigger As String = OdbcConnection & vbLf & "select count(*) from " & table & " where status = 'new' having count(*) > 0"
        ' The window opens three hours from now and lasts 30 minutes, so the current time falls
        ' outside it; at 10:15, for example, it runs 13:15–13:45.
        Dim outside As Date = Now.AddHours(3)
        ' Four rules, only the first of which should run: the second is inactive, the third is
        ' outside its window, and the fourth's trigger query matches no rows.
        WriteSqlRules(settings,
                      SqlRule("triggered", trigger, Path.Combine(settings, batches(0)), OdbcConnection & vbLf & "update " & table & " set status = 'running' where status = 'new'", OdbcConnection & vbLf & "update " & table & " set status = 'done' where status = 'running'", "", "", "Active"),
                      SqlRule("inactive", trigger, Path.Combine(settings, batches(1)), "", "", "", "", "Inactive"),
                      SqlRule("outside", trigger, Path.Combine(settings, batches(2)), "", "", outside.ToString("HH:mm"), outside.AddMinutes(30).ToString("HH:mm"), "Active"),
                      SqlRule("no trigger", OdbcConnection & vbLf & "select 1 from " & table & " where status = 'none'", Path.Combine(settings, batches(3)), "", "", "", "", "Active"))

        ' Created through its public constructor, since no nonPublic argument is passed.
        Dim check As Object = Activator.CreateInstance(Program.GetType("Report_Runner.jnClassSQLParseAndRun"))
        CallMember(check, "CheckRules")

        ' Only the triggered rule's batch reaches the queue.
        Assert.Equal({"<Batch>Triggered.xml</Batch>"}, Directory.GetFiles(queue).Select(Function(queued) File.ReadAllText(queued)).ToArray())
        Dim status As New jnClassSQL
        SetMember(status, "_ConnectionString", OdbcConnection)
        SetMember(status, "_CommandQuery", "select string_agg(status, ',') from " & table)
        CallMember(status, "CONNECT_ReturnSingleValue")
        ' The pre-batch query turned both rows from 'new' to 'running', and the after-batch query
        ' turned them to 'done'.
        Assert.Equal("done,done", CStr(Member(status, "_LastReturnValue")))
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------
    ' Mail rules and mail

    Private Shared Function MailRule(ByVal password As String) As DataRow
        ' A one-row rule in the form the POP3 test takes. The columns carry these names, and the
        ' row holds the local host, port 1110, the test user, a "False" value and the given
        ' password, in that order.
        Dim rules As New DataTable
        For Each column As String In {"s217497", "s236167", "s236062", "s236083", "s236096"}
            rules.Columns.Add(column)
        Next
        Return rules.Rows.Add("127.0.0.1", "1110", "testuser", "False", password)
    End Function

    <Fact>
    Public Sub MailRuleList_NewRuleFromTheEditor_IsSavedUnderTheColumnsTheMailCheckReads()
        Dim settings As String = NewSettings()
        Dim list As Form = DefaultForm("frmEventsListMail")
        list.Show()
        Application.DoEvents()
        ' The mail editor is shown by the list as its default instance, so its handler is attached
        ' to that instance before New is clicked.
        WhenShown(DefaultForm("frmEventsEditorMail"), Sub(editor)
                                                          Control(editor, "TextBoxRuleName").Text = "Inbox orders"
                                                          Control(editor, "TextBoxServer").Text = "127.0.0.1"
                                                          Control(editor, "TextBoxPort").Text = "1110"
                                                          Control(editor, "TextBoxAuthenticationID").Text = "testuser"
                                                          Control(editor, "TextBoxAuthenticationPassword").Text = "secret"
                                                          Control(editor, "TextBoxSubjectContains").Text = "Order"
                                                          Control(editor, "TextBoxBatchTemplate").Text = "/batches/orders.xml"
                                                          Control(editor, "ComboBoxParse1MessageOrSubject").Text = "Subject"
                                                          Control(editor, "TextBox1After").Text = "Order "
                                                          Control(editor, "TextBox1RecordNumber").Text = "1"
                                                          Control(editor, "TextBox1Field").Text = "OrderNumber"
                                                          CType(Control(editor, "CheckBoxDeleteEmailAfterFetch"), CheckBox).Checked = True
                                                          CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = True
                                                          Click(editor, "JnButtonOK")
                                                      End Sub)
        Click(list, "JnButtonNew")
        Click(list, "JnButtonCloseGC")

        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(settings, "ReportRunner_MailRulesList.xml"))
        Dim rule As DataRow = saved.Tables(0).Rows.Cast(Of DataRow)().Single()
        ' Column names are looked up through Singletons.StringResources rather than written out,
        ' so the assertions follow whatever names the resources hold.
        Assert.Equal("Inbox orders", rule(Singletons.StringResources.GetString(233972)))
        Assert.Equal("127.0.0.1", rule(Singletons.StringResources.GetString(217497)))
        Assert.Equal("1110", rule(Singletons.StringResources.GetString(236167)))
        Assert.Equal("testuser", rule(Singletons.StringResources.GetString(236062)))
        Assert.Equal("/batches/orders.xml", rule(Singletons.StringResources.GetString(236340)))
        Assert.Equal("Order", rule(Singletons.StringResources.GetString(236301)))
        ' The parse settings are saved under a resource name followed by the parse slot's number,
        ' here 1.
        Assert.Equal("Subject", rule(Singletons.StringResources.GetString(264534) & "1"))
        Assert.Equal("OrderNumber", rule(Singletons.StringResources.GetString(264766) & "1"))
        ' The two flag columns are saved as upper-case "TRUE" and "FALSE" text.
        Assert.Equal("TRUE", rule(Singletons.StringResources.GetString(238352)))
        Assert.Equal("FALSE", rule(Singletons.StringResources.GetString(238307)))
        Assert.Equal("Enabled", rule("Status"))
        ' A value the editor fills in itself; it must not be empty.
        Assert.NotEqual("", CStr(rule(Singletons.StringResources.GetString(111163))))
        DisposeDefaultForm("frmEventsListMail")
    End Sub

    <Fact>
    Public Sub MailRuleTest_LogsInToThePop3Mailbox_AndFailsWithAWrongPassword()
        NewSettings()
        Dim check As New jnClassMailParseAndRun()

        ' With the right password the login to the local POP3 server succeeds; with a wrong one it
        ' fails and leaves a message in _LastMessage.
        Assert.True(check.jnTestPopMailConnection(MailRule("secret"), True))
        Assert.False(check.jnTestPopMailConnection(MailRule("wrong"), True))
        Assert.NotEqual("", CStr(Member(check, "_LastMessage")))
    End Sub

    <Fact>
    Public Sub GraphTokenFile_AValidTokenIsRead_AnExpiredOneIsRefusedAndItsFileKept()
        Dim folder As String = NewFolder("events")
        Dim valid As String = Path.Combine(folder, "valid.json"), expired As String = Path.Combine(folder, "expired.json")
        ' The expiry is written in round-trip "o" format, one hour after now in UTC for the valid
        ' file and one hour before for the expired file.
        File.WriteAllText(valid, "{""access_token"": ""tok-1"", ""expires_at"": """ & DateTimeOffset.UtcNow.AddHours(1).ToString("o") & """}")
        File.WriteAllText(expired, "{""access_token"": ""tok-0"", ""expires_at"": """ & DateTimeOffset.UtcNow.AddHours(-1).ToString("o") & """}")
        Dim check As New jnClassMailParseAndRun()

        ' With one String argument, CallMember finds the overload taking a String.
        Assert.Equal("tok-1", CallMember(check, "LoadAccessTokenFromFile", valid))
        Assert.Null(CallMember(check, "LoadAccessTokenFromFile", expired))
        Assert.StartsWith("Refreshed token has expired", CStr(Member(check, "_LastMessage")))
        ' A refused token file is left in place, not deleted.
        Assert.True(File.Exists(expired))
    End Sub

    <Fact>
    Public Sub MailSend_DeliversTheMailWithItsAttachment_AndCopiesItToTheImapSentFolder()
        Dim folder As String = NewFolder("events")
        Dim attachment As String = Path.Combine(folder, "Sales.csv")
        File.WriteAllText(attachment, "Region,Total" & vbCrLf & "North,42")
        Dim subject As String = "Sales report " & Guid.NewGuid().ToString("N")
        ' jnMail's members are set and called on the Type itself, so they are Shared and keep
        ' these values in the process after the test.
        Dim mail As Type = Program.GetType("Report_Runner.jnMail")
        SetMember(mail, "strMailServer", "127.0.0.1")
        SetMember(mail, "intPort", 2525)
        SetMember(mail, "strMailID", "testuser")
        SetMember(mail, "strMailPassword", "secret")
        SetMember(mail, "strMailFromAddress", "reports@example.test")
        SetMember(mail, "strMailFromName", "Reports")
        SetMember(mail, "strMailSubject", subject)
        SetMember(mail, "strIMAPServer", "127.0.0.1")
        SetMember(mail, "intIMAPPort", 1143)
        SetMember(mail, "strIMAPBox", "Sent")
        CType(Member(mail, "strMailArrayListTo"), ArrayList).Add("boss@example.test")
        ' The attachment entry is the file path followed by "|" and a second part.
        CType(Member(mail, "strMailArrayListFileAttachments"), ArrayList).Add(attachment & "|Sales")

        ' All nine arguments are non-null strings and Booleans, so CallMember can match the
        ' overload by their types.
        Assert.True(CBool(CallMember(mail, "Chilkat_SMTP", "", "<p>The sales report is attached.</p>", "", "", False, False, "", "", False)))

        ' The subject holds a GUID, so only this run's message matches among the mailbox's files.
        Dim delivered As String() = Directory.GetFiles(Path.Combine(MailUserDir, "new")).Select(Function(f) File.ReadAllText(f)).Where(Function(text) text.Contains(subject)).ToArray()
        Assert.Single(delivered)
        Assert.Contains("boss@example.test", delivered(0))
        Assert.Contains("Sales.csv", delivered(0))
        ' The Sent folder is searched with its subfolders, and exactly one copy must be there.
        Dim sent As String() = Directory.GetFiles(Path.Combine(MailUserDir, ".Sent"), "*", SearchOption.AllDirectories).Select(Function(f) File.ReadAllText(f)).Where(Function(text) text.Contains(subject)).ToArray()
        Assert.Single(sent)
    End Sub

    <Fact>
    Public Sub FileRuleEditor_OKWithWarningsOn_AddsTheRuleWithoutAskingToLoseIt()
        NewSettings()
        ' The editor reads its warnings switch under the program's product name, which the test runner lacks.
        SaveSetting("ReportRunnerTests", "General", "UseWarnings", "True")
        Try
            Dim list As Form = DefaultForm("frmEventsListFiles")
            list.Show()
            Application.DoEvents()
            ' Started before the editor opens: if a question came, this timer would answer it Yes
            ' and stop itself.
            Dim asking As Timer = AnswerNextMessageBox("Yes")
            ' Set on the editor's default instance before it is shown, so the editor reads its
            ' warnings switch from the test's section.
            SetMember(DefaultForm("frmEventsEditorFiles"), "_RegSection", "ReportRunnerTests")
            WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                               Control(editor, "TextBoxRuleName").Text = "Orders arrived"
                                                               CType(Control(editor, "SwitchButtonEnableDisable"), CheckBox).Checked = False
                                                               Click(editor, "JnButtonOK")
                                                           End Sub)
            Click(list, "JnButtonNew")
            ' No question was shown, so the answering timer is still waiting for one.
            Assert.True(asking.Enabled)
            asking.Stop()
            Assert.Equal(1, CType(Control(list, "DataGridViewEvents"), DataGridView).Rows.Count)
            list.Close()
            DisposeDefaultForm("frmEventsListFiles")
        Finally
            ' Removes the whole section, so no later test sees the warnings switch.
            DeleteSetting("ReportRunnerTests")
        End Try
    End Sub

    <Fact>
    Public Sub FileRuleEditor_CancelledMoveFolderBrowser_LeavesTheMoveFolderAsItWas()
        NewSettings()
        ' An output folder is set for the folder browser to use.
        SetMember(MyApplication, "gOutputFolder", NewFolder("output"))
        Dim list As Form = DefaultForm("frmEventsListFiles")
        list.Show()
        Application.DoEvents()
        Dim moveTo As String = Nothing
        WhenShown(DefaultForm("frmEventsEditorFiles"), Sub(editor)
                                                           CType(Control(editor, "RadioButtonMoveFile"), CheckBox).Checked = True
                                                           ' The folder browser is closed without OK, which
                                                           ' counts as a cancel.
                                                           WhenModalShown("DialogForm", Sub(dialog) dialog.Close())
                                                           Click(editor, "JnButtonBrowseMoveDirectory")
                                                           moveTo = Control(editor, "TextBoxMoveToDirectory").Text
                                                           Click(editor, "JnButtonCancel")
                                                       End Sub)
        Click(list, "JnButtonNew")

        ' After the cancelled browse, the move folder box still holds the empty text it started
        ' with.
        Assert.Equal("", moveTo)
        list.Close()
        DisposeDefaultForm("frmEventsListFiles")
    End Sub

    <Fact>
    Public Sub RuleLists_DeleteWithNoRuleCurrent_DeletesNothingAndKeepsTheListOpen()
        NewSettings()
        ' With a new settings folder, neither list has any saved rules.
        For Each name As String In {"frmEventsListSQL", "frmEventsListMail"}
            Dim list As Form = DefaultForm(name)
            list.Show()
            Application.DoEvents()
            ' The current row is the grid's new-row line (or none): no rule is current.
            Dim grid As DataGridView = CType(Control(list, "DataGridViewEvents"), DataGridView)
            ' Only a grid that shows a new-row line has one to select; without one the If keeps
            ' the index from going to -1 on an empty grid.
            If grid.AllowUserToAddRows Then grid.CurrentCell = grid.Rows(grid.Rows.Count - 1).Cells(0)
            Dim rules As Integer = grid.Rows.Count
            Click(list, "JnButtonDelete")
            Assert.True(list.Visible, name)
            ' The row count, including any new-row line, is the same after Delete as before it.
            Assert.Equal(rules, grid.Rows.Count)
            list.Close()
            ' Disposed before the next list so each test run starts from new default instances.
            DisposeDefaultForm(name)
        Next
    End Sub

End Class
