Imports System.IO
Imports System.Reflection
Imports Report_Runner
Imports System.Windows.Forms
Imports Xunit

' The batch jobs run through the program's own code: a batch of two jobs on the sample report, saved by the Batch
' window (jnSaveCurrentBatch) and read back as the window opens a batch; its jobs run from the first line behind the
' run's licence check (the per-job runner, ReportRunner.jnRunJobReport, as jnRunOneJob calls it), each export with its
' own parameter values and its result written back into the batch file; the runner's error paths; the PDF and
' spreadsheet merges of a run's outputs. The burst window keeps the groups chosen; the event rule buttons open no rule
' list without the event server licence. Module ReportRunner and most members are Friend: they are reached by name.
Public Class BatchTests

    ''' <summary>
    ''' The program's assembly, found through a type the tests can name, so that Friend types can be
    ''' looked up by their full names.
    ''' </summary>
    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    ''' <summary>
    ''' The sample report is found by going up five folders from the test binaries. Its data are
    ''' what the export assertions look for.
    ''' </summary>
    Private Shared ReadOnly SampleReport As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                                                                   "..", "..", "..", "..", "..", "006_ReportRunner", "samples", "Sample.rpt"))

    ''' <summary>
    ''' Calls a shared member of module ReportRunner by name: the method if there is one, otherwise
    ''' the value of the property of that name, ignoring args. A caller's Object() array is passed
    ''' on as the same array, and Invoke copies ByRef results back into it, which is how tests read
    ''' the status from args(2).
    ''' </summary>
    Private Shared Function RR(ByVal name As String, ParamArray args As Object()) As Object
        Dim t As Type = Program.GetType("Report_Runner.ReportRunner")
        Dim m As MethodInfo = t.GetMethod(name, AnyMember)
        If m IsNot Nothing Then Return m.Invoke(Nothing, args)
        Return t.GetProperty(name, AnyMember).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' Column names of the batch table come from ReportRunner: from a property if one has the name,
    ''' otherwise from a field.
    ''' </summary>
    Private Shared Function Column(ByVal name As String) As String
        Dim t As Type = Program.GetType("Report_Runner.ReportRunner")
        Dim p As PropertyInfo = t.GetProperty(name, AnyMember)
        If p IsNot Nothing Then Return CStr(p.GetValue(Nothing))
        Return CStr(t.GetField(name, AnyMember).GetValue(Nothing))
    End Function

    ''' <summary>A job on the sample report exporting CSV to the folder, for one region.</summary>
    Private Shared Sub AddJob(ByVal dt As DataTable, ByVal folder As String, ByVal region As String)
        ' NewRow gives a row with the batch table's columns. Every name is looked up through
        ' Column, so the row follows the program's own names.
        Dim row As DataRow = dt.NewRow()
        row(Column("gc_strJobGUID")) = Guid.NewGuid().ToString()
        ' The position is the count of rows before this one: 0 for the first job, 1 for the
        ' second.
        row(Column("gc_strJobPosition")) = CStr(dt.Rows.Count)
        row(Column("gc_strJobReportFile")) = SampleReport
        row(Column("gc_strJobFormat")) = "CSV"
        row(Column("gc_strJobDestinationType")) = "DISK"
        ' Each region writes its own file, such as North.csv in the folder.
        row(Column("gc_strJobDestination")) = Path.Combine(folder, region & ".csv")
        ' Parameters are name=value pairs separated by semicolons. Only Region changes between
        ' jobs.
        row(Column("gc_strJobParameters")) = "Region=" & region & ";FromDate=2024-01-01"
        row(Column("gc_strJobDescription")) = "Orders of " & region
        dt.Rows.Add(row)
    End Sub

    ''' <summary>The Batch window saving the table of jobs to the batch file.</summary>
    Private Shared Function SaveBatch(ByVal dt As DataTable, ByVal batchFile As String) As Boolean
        ' CreateInstance with True builds the window even if its constructor is not public. The
        ' window is never shown.
        Dim window As Object = Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINBatch"), True)
        Try
            ' The save writes the table held in this field.
            window.GetType().GetField("XMLCurrentDataTable", AnyMember).SetValue(window, dt)
            Dim header As Object = window.GetType().GetProperty("LabelXBatchFileNameHeader", AnyMember).GetValue(window)
            ' The save takes the batch file's path from the header label's text.
            header.GetType().GetProperty("Text").SetValue(header, batchFile)
            ' jnSaveCurrentBatch is passed False. Its Boolean result tells whether the save
            ' succeeded.
            Return CBool(window.GetType().GetMethod("jnSaveCurrentBatch", AnyMember).Invoke(window, New Object() {False}))
        Finally
            ' The window is disposed even when the save throws.
            CType(window, IDisposable).Dispose()
        End Try
    End Function

    <Fact>
    Public Sub BatchOfTwoJobs_SavedAndReopened_IsEqual()
        Dim folder As String = NewFolder("batch")
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")
        ' An empty batch table with the program's columns.
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "North")
        AddJob(dt, folder, "South")

        Assert.True(SaveBatch(dt, batchFile))
        ' Reads the file back as the Batch window does when it opens a batch.
        Dim reopened As DataTable = CType(RR("jnReadBatchFile", batchFile), DataTable)

        Assert.Equal(2, reopened.Rows.Count)
        For i As Integer = 0 To 1
            For Each c As DataColumn In dt.Columns
                ' Every column of both rows is compared as text, with DBNull counted as "". A
                ' column left unset in the table may come back either way.
                Assert.Equal(If(IsDBNull(dt.Rows(i)(c.ColumnName)), "", CStr(dt.Rows(i)(c.ColumnName))),
                             If(IsDBNull(reopened.Rows(i)(c.ColumnName)), "", CStr(reopened.Rows(i)(c.ColumnName))))
            Next
        Next
    End Sub

    <Fact>
    Public Sub RunBehindTheLicenceCheck_ExportsEachJobWithItsParameterValues()
        Dim folder As String = NewFolder("batch")
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "North")
        AddJob(dt, folder, "South")
        Assert.True(SaveBatch(dt, batchFile))

        For Each row As DataRow In dt.Rows
            ' The runner's argument array: the batch file, the job row, then slots the runner
            ' fills. Slot 2 receives the job's status text through a ByRef parameter.
            Dim args As Object() = {batchFile, row, "", "", False, "", False, "", False}
            ' When the run returns False, the status text becomes the assertion's message.
            Assert.True(CBool(RR("jnRunJobReport", args)), CStr(args(2)))
            Assert.StartsWith("Ran OK", CStr(args(2)))
        Next

        Dim north As String = File.ReadAllText(Path.Combine(folder, "North.csv"))
        Dim south As String = File.ReadAllText(Path.Combine(folder, "South.csv"))
        ' Each file must hold only its own region's customer. This shows each export used its own
        ' parameter values and not the first job's.
        Assert.Contains("Abbott Supplies", north)
        Assert.DoesNotContain("Brightwater Ltd", north)
        Assert.Contains("Brightwater Ltd", south)
        Assert.DoesNotContain("Abbott Supplies", south)
    End Sub

    <Fact>
    Public Sub Run_ANumberParameterFiltersAsANumber()
        Dim folder As String = NewFolder("batch")
        Dim report As String = Path.Combine(folder, "Amounts.rpt")
        ' The sample report with its Region parameter made the Number MinAmount, the least amount of an order.
        File.WriteAllLines(report, File.ReadAllLines(SampleReport).Where(Function(line) Not line.StartsWith("Default=")).
            Select(Function(line) If(line = "Name=Region", "Name=MinAmount", If(line = "Type=String", "Type=Number",
                If(line.StartsWith("RecordSelection="), "RecordSelection={Orders.Amount} >= {?MinAmount}", line)))))
        ' The rewrite above drops every Default= line, so the parameter has no default. It renames
        ' Region to MinAmount, turns every Type=String line into Type=Number, and compares the
        ' order amount with the parameter in the record selection.
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "North")
        dt.Rows(0)(Column("gc_strJobReportFile")) = report
        ' The value is 1000. Filtering as a number keeps an amount of 200 out; compared as text,
        ' "200" would sort after "1000" and pass.
        dt.Rows(0)(Column("gc_strJobParameters")) = "MinAmount=1000;FromDate=2024-01-01"
        Dim args As Object() = {Path.Combine(folder, "Run.xml"), dt.Rows(0), "", "", False, "", False, "", False}
        Assert.True(CBool(RR("jnRunJobReport", args)), CStr(args(2)))
        Dim output As String = File.ReadAllText(Path.Combine(folder, "North.csv"))
        ' One customer must be kept by the amount filter and another dropped.
        Assert.Contains("Abbott Supplies", output)
        Assert.DoesNotContain("Dunmore Farms", output)
    End Sub

    <Fact>
    Public Sub Runner_MissingReportOrUnknownFormat_FailsWithItsStatus_AndAJobTurnedOffIsSkipped()
        Dim folder As String = NewFolder("batch")
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "North")
        AddJob(dt, folder, "South")
        AddJob(dt, folder, "East")
        ' Three failing or skipped jobs: job 0 names a report that does not exist, job 1 has a
        ' format the runner does not know, and job 2 is turned off.
        dt.Rows(0)(Column("gc_strJobReportFile")) = Path.Combine(folder, "none.rpt")
        dt.Rows(1)(Column("gc_strJobFormat")) = "NOSUCHFORMAT"
        ' The turn-off column holds the text "True".
        dt.Rows(2)(Column("gc_strJobTurnJobOff")) = "True"
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")

        Dim missing As Object() = {batchFile, dt.Rows(0), "", "", False, "", False, "", False}
        ' A missing report makes the runner return False, with a status that starts "Report file
        ' not found".
        Assert.False(CBool(RR("jnRunJobReport", missing)))
        Assert.StartsWith("Report file not found", CStr(missing(2)))

        Dim unknown As Object() = {batchFile, dt.Rows(1), "", "", False, "", False, "", False}
        ' An unknown format returns False, and no South.csv is written even though the destination
        ' is set.
        Assert.False(CBool(RR("jnRunJobReport", unknown)))
        Assert.False(File.Exists(Path.Combine(folder, "South.csv")))

        Dim off As Object() = {batchFile, dt.Rows(2), "", "", False, "", False, "", False}
        ' A job turned off counts as success: the result is True, the status is exactly "Job
        ' turned off", and nothing is exported.
        Assert.True(CBool(RR("jnRunJobReport", off)))
        Assert.Equal("Job turned off", CStr(off(2)))
        Assert.False(File.Exists(Path.Combine(folder, "East.csv")))
    End Sub

    <Fact>
    Public Sub BatchSettings_ZipOnFile_ZipsTheDiskOutput()
        Dim folder As String = NewFolder("batch")
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")
        ' A settings file beside the batch file and named after it, Orders.ini for Orders.xml,
        ' turns zipping on.
        File.WriteAllText(Path.Combine(folder, "Orders.ini"), "ZipOnFILE=TRUE" & vbCrLf)
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "West")
        ' The destination is the folder itself, not a file path.
        dt.Rows(0)(Column("gc_strJobDestination")) = folder

        Dim args As Object() = {batchFile, dt.Rows(0), "", "", False, "", False, "", False}
        Assert.True(CBool(RR("jnRunJobReport", args)), CStr(args(2)))
        ' At least one zip must be in the folder after the run.
        Assert.NotEmpty(Directory.GetFiles(folder, "*.zip"))
    End Sub

    ''' <summary>Runs jobs of the sample report of one format into the folder (one a region, all with one description, as
    ''' OK and Clone leaves it) behind the licence check, as the only outputs of the run; gives the files they wrote.</summary>
    Private Shared Function RunJobsIntoFolder(ByVal folder As String, ByVal format As String, ParamArray regions As String()) As String()
        ' Clears the program's list of the run's output files, so the merges below see only the
        ' outputs of this function's jobs.
        RR("jnClear_jnRRBatchOutputFilesArrayList")
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        For Each region As String In regions
            AddJob(dt, folder, region)
            ' The last row is the one AddJob has just added.
            dt.Rows(dt.Rows.Count - 1)(Column("gc_strJobFormat")) = format
            ' The destination is the folder, so the runner names each file. The merge tests count
            ' the outputs by their extensions.
            dt.Rows(dt.Rows.Count - 1)(Column("gc_strJobDestination")) = folder
            dt.Rows(dt.Rows.Count - 1)(Column("gc_strJobDescription")) = "Orders"
        Next
        For Each row As DataRow In dt.Rows
            Dim args As Object() = {Path.Combine(folder, "Run.xml"), row, "", "", False, "", False, "", False}
            Assert.True(CBool(RR("jnRunJobReport", args)), CStr(args(2)))
        Next
        ' Every file in the folder, including any the runner writes besides the exports.
        Return Directory.GetFiles(folder)
    End Function

    <Fact>
    Public Sub PdfMerge_JoinsThePdfOfEveryJobOfTheRun_EachJobOnOneReportInItsOwnFile()
        Dim folder As String = NewFolder("batch")
        Dim outputs As String() = RunJobsIntoFolder(folder, "PDF", "North", "South", "East")
        ' Three PDFs, one per region, before the merge.
        Assert.Equal(3, outputs.Count(Function(f) f.EndsWith(".pdf")))
        Dim modul As Type = Program.GetType("Report_Runner.ReportRunner")
        ' bPDFMerge is a shared flag of the module. It is set only around the call and cleared in
        ' Finally, so other tests run without merging.
        SetMember(modul, "bPDFMerge", True)
        Try
            RR("jnDoPDFProcessing")
        Finally
            SetMember(modul, "bPDFMerge", False)
        End Try
        ' Single demands exactly one file ending in " merged.pdf".
        Dim merged As String = Directory.GetFiles(folder, "* merged.pdf").Single()
        ' Each job's report is one page, so the merged file has one page per job: three.
        Assert.Equal(3, PdfSharp.Pdf.IO.PdfReader.Open(merged, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import).PageCount)
    End Sub

    <Fact>
    Public Sub XlsMerge_MakesOneWorkbookWithTheSheetOfEveryExcelJobOfTheRun()
        Dim folder As String = NewFolder("batch")
        ' "EXL" is the format code that gives .xls files, one for each of the two jobs.
        Assert.Equal(2, RunJobsIntoFolder(folder, "EXL", "North", "South").Count(Function(f) f.EndsWith(".xls")))
        Dim modul As Type = Program.GetType("Report_Runner.ReportRunner")
        SetMember(modul, "bXLSMerge", True)
        Try
            ' jnDoXLSProcessing is given the same format code the jobs used.
            RR("jnDoXLSProcessing", "EXL")
        Finally
            SetMember(modul, "bXLSMerge", False)
        End Try
        Using stream As FileStream = File.OpenRead(Directory.GetFiles(folder, "* merged.xls").Single())
            ' NPOI's HSSF workbook reads the binary .xls format.
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook(stream)
            Assert.Equal(2, book.NumberOfSheets)
            ' cells(i) gives the text of every cell of sheet i, over rows 0 to LastRowNum. Rows
            ' that are Nothing are skipped, since a sheet may have gaps.
            Dim cells = Function(i As Integer) Enumerable.Range(0, book.GetSheetAt(i).LastRowNum + 1).Select(Function(r) book.GetSheetAt(i).GetRow(r)).
                                                   Where(Function(r) r IsNot Nothing).SelectMany(Function(r) r.Cells).Select(Function(c) c.ToString()).ToList()
            ' Sheet 0 holds the North job's customer and sheet 1 the South job's, in the order the
            ' jobs ran.
            Assert.Contains("Abbott Supplies", cells(0))
            Assert.Contains("Brightwater Ltd", cells(1))
        End Using
    End Sub

    ''' <summary>The Batch window's default instance of a form (My.Forms).</summary>
    Private Shared Function DefaultForm(ByVal name As String) As Form
        ' My.Forms keeps one default instance per form. The test prepares these same instances, so
        ' the burst window and the job form work on what the test set up.
        Dim forms As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Forms", AnyMember).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name, AnyMember).GetValue(forms), Form)
    End Function

    <Fact>
    Public Sub RunOfEachJob_BehindTheLicenceCheck_WritesItsResultBackIntoTheBatchFile()
        Dim folder As String = NewFolder("batch")
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")
        Dim dt As DataTable = CType(RR("jnNewBatchDataTable"), DataTable)
        AddJob(dt, folder, "North")
        AddJob(dt, folder, "South")
        ' The window is built but not shown. Its table and header are set as in SaveBatch.
        Dim window As Object = Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINBatch"), True)
        Try
            window.GetType().GetField("XMLCurrentDataTable", AnyMember).SetValue(window, dt)
            Dim header As Object = window.GetType().GetProperty("LabelXBatchFileNameHeader", AnyMember).GetValue(window)
            header.GetType().GetProperty("Text").SetValue(header, batchFile)
            For Each row As DataRow In dt.Rows
                ' jnRunOneJob runs one row through the runner; each run must return True.
                Assert.True(CBool(window.GetType().GetMethod("jnRunOneJob", AnyMember).Invoke(window, New Object() {row})))
            Next
            ' Saving after the runs writes the rows, with their results, to the batch file.
            Assert.True(CBool(window.GetType().GetMethod("jnSaveCurrentBatch", AnyMember).Invoke(window, New Object() {False})))
        Finally
            CType(window, IDisposable).Dispose()
        End Try

        Dim reopened As DataTable = CType(RR("jnReadBatchFile", batchFile), DataTable)
        For Each region As String In {"North", "South"}
            ' The rows come back in the order they were saved, North first.
            Dim job As DataRow = reopened.Rows(If(region = "North", 0, 1))
            ' The status is "Ran OK: " followed by that job's output path.
            Assert.Equal("Ran OK: " & Path.Combine(folder, region & ".csv"), CStr(job(Column("gc_strJobStatus"))))
            ' A last-run value must be set; its format is not checked.
            Assert.NotEqual("", CStr(job(Column("gc_strJobLastRun"))))
        Next
    End Sub

    <Fact>
    Public Sub BurstWindow_SelectAllThenOK_SelectsEveryGroupAndKeepsTheModeAll()
        ' As the double-click test shows, BREAK holds the groups still available and NO BREAK the
        ' chosen ones. GROUP_BREAK holds the selection mode.
        Dim burst As New DataTable()
        For Each c As String In {"BREAK", "NO BREAK", "GROUP_BREAK", "GROUP_FIELD"}
            burst.Columns.Add(c)
        Next
        ' Both groups start available, with no mode set.
        burst.Rows.Add("North", "", "", "Region")
        burst.Rows.Add("South", "", "", "Region")
        Dim view As New DataView(burst)
        Dim job As Form = DefaultForm("frmJob")
        ' The job form's field and its binding source both get this view, so the burst window
        ' edits the rows the test reads afterwards.
        job.GetType().GetField("jnBurstDataView", AnyMember).SetValue(job, view)
        CType(Member(job, "jnBurstBindingSource"), BindingSource).DataSource = view
        Dim window As Form = DefaultForm("frmBurst")
        Try
            ' The grid is bound to the same view before the window is shown.
            CType(window.GetType().GetProperty("DataGridViewBurst", AnyMember).GetValue(window), DataGridView).DataSource = view
            window.Show()
            ' DoEvents lets the window's Load and first layout run before the buttons are clicked.
            Application.DoEvents()
            ' PerformClick raises each button's Click event as a user's click would: Send All,
            ' then OK.
            CType(window.GetType().GetProperty("JnButtonSendAll", AnyMember).GetValue(window), Button).PerformClick()
            CType(window.GetType().GetProperty("JnButtonOK", AnyMember).GetValue(window), Button).PerformClick()
            Application.DoEvents()
        Finally
            window.Dispose()
        End Try

        For Each row As DataRowView In view
            ' Every group has left BREAK, and every row's mode reads ALL.
            Assert.Equal("", CStr(row("BREAK")))
            Assert.Equal("ALL", CStr(row("GROUP_BREAK")))
        Next
        ' Row 0's NO BREAK column holds the North group.
        Assert.Equal("North", CStr(view(0)("NO BREAK")))
        ' The job form's flag records that burst settings were set.
        Assert.True(CBool(Member(job, "bBurstSettingsSet")))
    End Sub

    <Fact>
    Public Sub BurstWindow_OpenedWhileAnotherGroupIsCurrent_KeepsTheSavedModeOfRowZero()
        Dim burst As New DataTable()
        For Each c As String In {"BREAK", "NO BREAK", "GROUP_BREAK", "GROUP_FIELD"}
            burst.Columns.Add(c)
        Next
        ' Row 0 holds the saved selection with mode SELECTED, and row 1 holds NOT SELECTED.
        burst.Rows.Add("", "North", "SELECTED", "Region")
        burst.Rows.Add("South", "", "NOT SELECTED", "Region")
        Dim view As New DataView(burst)
        Dim job As Form = DefaultForm("frmJob")
        job.GetType().GetField("jnBurstDataView", AnyMember).SetValue(job, view)
        Dim source As BindingSource = CType(Member(job, "jnBurstBindingSource"), BindingSource)
        source.DataSource = view
        ' The binding source is on row 1 when the window opens, so its current row is not row 0.
        source.Position = 1
        Dim window As Form = DefaultForm("frmBurst")
        Try
            CType(window.GetType().GetProperty("DataGridViewBurst", AnyMember).GetValue(window), DataGridView).DataSource = view
            window.Show()
            Application.DoEvents()
            CType(window.GetType().GetProperty("JnButtonOK", AnyMember).GetValue(window), Button).PerformClick()
            Application.DoEvents()
        Finally
            window.Dispose()
        End Try

        ' OK must leave row 0's saved mode as it was, although row 1 was current.
        Assert.Equal("SELECTED", CStr(view(0)("GROUP_BREAK")))
    End Sub

    <Fact>
    Public Sub BurstWindow_DoubleClickOnAnAvailableGroup_MovesItToTheSelectedGroups()
        Dim burst As New DataTable()
        For Each c As String In {"BREAK", "NO BREAK", "GROUP_BREAK", "GROUP_FIELD"}
            burst.Columns.Add(c)
        Next
        burst.Rows.Add("North", "", "", "Region")
        Dim view As New DataView(burst)
        Dim job As Form = DefaultForm("frmJob")
        job.GetType().GetField("jnBurstDataView", AnyMember).SetValue(job, view)
        CType(Member(job, "jnBurstBindingSource"), BindingSource).DataSource = view
        Dim window As Form = DefaultForm("frmBurst")
        Try
            CType(window.GetType().GetProperty("DataGridViewBurst", AnyMember).GetValue(window), DataGridView).DataSource = view
            window.Show()
            Application.DoEvents()
            ' Column 0, row 0: a double click on the first available group.
            window.GetType().GetMethod("DataGridViewBurst_CellDoubleClick", AnyMember).Invoke(window, New Object() {window, New DataGridViewCellEventArgs(0, 0)})
        Finally
            window.Dispose()
        End Try

        ' North has left BREAK and is now in NO BREAK.
        Assert.Equal("", CStr(view(0)("BREAK")))
        Assert.Equal("North", CStr(view(0)("NO BREAK")))
    End Sub

    <Fact>
    Public Sub Exit_RunsTheBatchWindowsClosingStepsToTheEnd()
        Dim window As Form = NewWindow("frmMAINBatch")
        Try
            ' A close by the user, not already cancelled.
            Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
            ' The closing handler is invoked directly on the window.
            window.GetType().GetMethod("frmMain_FormClosing", AnyMember).Invoke(window, New Object() {window, closing})
            ' The handler must not cancel the close.
            Assert.False(closing.Cancel)
            ' Control has no Tooltip property, so the logon button's Tooltip is read late-bound
            ' with CallByName. It must start with the closing-error text.
            Assert.StartsWith("There was a closing error", CStr(CallByName(Member(window, "ButtonLogon"), "Tooltip", CallType.Get)))
        Finally
            window.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub EventRuleButtons_WithoutTheEventServerLicence_OpenNoRuleList()
        ' As the licensing leaves it when the licence server refuses: no event server, and its message.
        Dim app As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Application", AnyMember).GetValue(Nothing)
        ' Sets the licence error message field on the application object.
        app.GetType().GetField("gLicenseErrorMessage", AnyMember).SetValue(app, "No licence")
        ' The window is built but not shown, and its handlers are called on it directly.
        Dim window As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINBatch"), True), Form)
        Dim opened As New List(Of String)
        ' Each refusal is a message box (answered OK); a rule list that opened anyway is noted and closed.
        Using answering As New Timer With {.Interval = 100}
            AddHandler answering.Tick, Sub()
                                           ' ToArray copies the open forms first, since closing
                                           ' one changes Application.OpenForms while it is being
                                           ' looped over.
                                           For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                               ' A rule list that opened is noted by type name and
                                               ' closed, so the handler call returns and the final
                                               ' assertion can report it.
                                               If open.GetType().Name.StartsWith("frmEventsList") Then
                                                   opened.Add(open.GetType().Name)
                                                   open.Close()
                                               ElseIf open.Modal Then
                                                   ' A modal form is answered by its OK button, found
                                                   ' by its text with the access-key & removed, so
                                                   ' "&OK" also matches.
                                                   Dim ok As Button = open.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK")
                                                   If ok IsNot Nothing Then ok.PerformClick()
                                               End If
                                           Next
                                       End Sub
            answering.Start()
            Try
                ' The three event-rule handlers, each called with the window as sender.
                For Each handler As String In {"ButtonItemMailEventRules_Click", "ButtonItemFileEvents_Click", "ButtonItemSQLEvents_Click"}
                    window.GetType().GetMethod(handler, AnyMember).Invoke(window, New Object() {window, EventArgs.Empty})
                Next
            Finally
                ' The timer is stopped and the window disposed before the assertion, even when a
                ' handler throws.
                answering.Stop()
                window.Dispose()
            End Try
        End Using
        ' No rule list may have opened.
        Assert.Empty(opened)
    End Sub

    <Fact>
    Public Sub NewBatchRunInitialize_BehindTheLicenceCheck_ClearsTheMailQueueAndKeepsTheProgramRunning()
        Dim modul As Type = Program.GetType("Report_Runner.ReportRunner")
        ' The mail flag is set first, so the test can see the initialize step clear it.
        SetMember(modul, "bThereIsMailToSend", True)
        ' The run's own temporary folder, as the program's start names it.
        SetGlobal("gTempFolderUnique", Path.Combine(NewFolder("run"), "unique") & Path.DirectorySeparatorChar)
        ' The new-batch initialize step must return for the test to reach its assertion.
        RR("jn_Do_New_Batch_RUN__Initialize")
        ' bThereIsMailToSend is read back after the call.
        Assert.False(CBool(Member(modul, "bThereIsMailToSend")))
    End Sub

    <Fact>
    Public Sub EventServerCleanup_BatchFileThatCannotBeMoved_EndsAndDeletesItsHeaderFooterAndSettingsFiles()
        Dim folder As String = NewFolder("queue")
        Dim batchFile As String = Path.Combine(folder, "Orders.xml")
        ' The batch file holds an empty dataset element.
        File.WriteAllText(batchFile, "<NewDataSet />")
        ' The batch's header, footer and settings files beside it, named as the cleanup names them.
        Dim baseName As String = folder & Singletons.StringResources.GetString(6679) & "Orders"
        ' The companion names are built from the program's own string resources, so they match
        ' whatever names the cleanup builds.
        Dim companions As String() = {388538, 476546, 476555}.Select(Function(id) baseName & Singletons.StringResources.GetString(id)).ToArray()
        For Each companion As String In companions
            ' Each companion file exists, empty, before the cleanup.
            File.WriteAllText(companion, "")
        Next
        ' No move folder is set, so the batch file is moved into the current folder, where an earlier run's file of
        ' that name already is.
        Dim current As String = Environment.CurrentDirectory
        ' A fresh folder becomes the current one, so the move's target folder is known.
        Environment.CurrentDirectory = NewFolder("moved")
        ' A file with the name the move would give is already there, so the move cannot succeed.
        File.WriteAllText(Singletons.StringResources.GetString(6679) & "Orders.xml", "<NewDataSet />")
        Try
            ' The cleanup runs on a pool thread with a 30-second wait, so a cleanup that never
            ' returns fails the test instead of hanging the run.
            Dim cleanup As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() RR("jnCleanupEventServerBatchHeaderFooterAndINIFilesAndMoveXMLFileFromInputQueue", batchFile, "Queue"))
            Assert.True(cleanup.Wait(TimeSpan.FromSeconds(30)))
        Finally
            ' The current folder is process-wide, so it is put back even when the wait times out.
            Environment.CurrentDirectory = current
        End Try
        ' The batch file is still in place, since it could not be moved.
        Assert.True(File.Exists(batchFile))
        For Each companion As String In companions
            ' All three companions must be deleted anyway; the message names any that remain.
            Assert.False(File.Exists(companion), companion)
        Next
    End Sub

    <Fact>
    Public Sub FtpOptionsDialog_ShowsEachOptionAndButtonWhereItCanBeClicked()
        Using window As Form = NewWindow("frmJobFTPOptions")
            window.Show()
            ' DoEvents finishes the first layout, so the controls' positions are final.
            Application.DoEvents()
            For Each name As String In {"RadioButtonActive", "RadioButtonPassive", "TextBoxPort", "TextBoxXProtocol", "TextBoxXAllowedCiphers",
                                        "TextBoxDataProtection", "TextBoxX1KeyFile", "JnButtonOK", "JnButtonCancel"}
                Dim control As Control = CType(Member(window, name), Control)
                ' The centre of each control, in screen coordinates.
                Dim centre As Drawing.Point = control.PointToScreen(New Drawing.Point(control.Width \ 2, control.Height \ 2))
                ' The centre must lie inside the window's client area; a control placed past the
                ' window's edge fails here.
                Assert.True(window.ClientRectangle.Contains(window.PointToClient(centre)), name)
                ' The control a click on its centre reaches, from the window down.
                Dim hit As Control = window.GetChildAtPoint(window.PointToClient(centre))
                ' Goes down from the window through the child under the point at each level, until
                ' it reaches the control or a control with no child there.
                While hit IsNot Nothing AndAlso hit IsNot control AndAlso hit.GetChildAtPoint(hit.PointToClient(centre)) IsNot Nothing
                    hit = hit.GetChildAtPoint(hit.PointToClient(centre))
                End While
                ' The control reached must be the named one. A control that is covered by another,
                ' or lies outside its container, fails.
                Assert.True(hit Is control, name)
            Next
        End Using
    End Sub

End Class
