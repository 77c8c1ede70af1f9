Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Report_Runner
Imports Xunit

' The Viewer's jobs run through the program's own code on the sample report (two parameters, Region and FromDate):
' the report list of a folder, and from the first line behind the View buttons' licence check (the window's
' ViewTheReport, as the View Saved Data button calls it) the report in the viewer window, printed to a file, exported
' in each format family, mailed from the viewer window's e-mail button to an SMTP server the test starts; the report
' information window; the PDF jobs of jnQuickPDF. The report runs on its saved rows: a live run stops in the logon of
' its table (jnCrystal.jnSetLoginInfo fills a message array whose size is a hidden number, read as 0).
' Module jnCrystal, the windows' members and My.Application are Friend or Private: they are reached by name.
Public Class ViewerTests

    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    ''' <summary>
    ''' The sample report is found five folders above the test's output folder, so moving the build
    ''' output to another depth breaks this path.
    ''' </summary>
    Private Shared ReadOnly SampleReport As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                                                                   "..", "..", "..", "..", "..", "006_ReportRunner", "samples", "Sample.rpt"))

    Private Shared Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        ' A Type as target means a shared member (for instance of a module), invoked with Nothing;
        ' any other target is an instance.
        Dim t As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return t.GetMethod(name, AnyMember).Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function

    Private Shared ReadOnly Property MyApplication As Object
        Get
            Return Member(Program.GetType("Report_Runner.My.MyProject"), "Application")
        End Get
    End Property

    Private Shared ReadOnly Property Crystal As Type
        Get
            ' jnCrystal's shared fields hold the report settings that a run reads.
            Return Program.GetType("Report_Runner.jnCrystal")
        End Get
    End Property

    ''' <summary>
    ''' The Viewer as the start leaves it (its window the main window, a settings and temporary folder, no sounds), and
    ''' the report settings a run reads: the sample's saved rows, with the parameter values the run sets.
    ''' </summary>
    Private Shared Function StartViewer(ByVal region As String, ByVal fromDate As String) As Form
        Dim folder As String = NewFolder("viewer")
        SetMember(MyApplication, "gAppSettingsFolder", folder & Path.DirectorySeparatorChar)
        SetMember(MyApplication, "gTempFolderUnique", folder & Path.DirectorySeparatorChar)
        SetMember(MyApplication, "gPlaySounds", False)
        SetMember(MyApplication, "gbRunningCommandLine", False)
        ' When VIEWER_LOG is set, the log file is emptied and the program's debug log is switched
        ' on to write into it.
        If Environment.GetEnvironmentVariable("VIEWER_LOG") IsNot Nothing Then
            File.WriteAllText(Environment.GetEnvironmentVariable("VIEWER_LOG"), "")
            SetMember(Program.GetType("Report_Runner.ReportRunner"), "bDebugLogOn", True)
            SetMember(Program.GetType("Report_Runner.ReportRunner"), "strProductLogFileName", Environment.GetEnvironmentVariable("VIEWER_LOG"))
        End If
        ' CreateInstance with True also reaches a non-public constructor.
        Dim window As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINViewer"), True), Form)
        CType(Member(MyApplication, "ApplicationContext"), ApplicationContext).MainForm = window
        ' The values are given in the report's parameter order, Region then FromDate, as text; a
        ' date that cannot be read makes the export fail, as the last export test shows.
        SetMember(Crystal, "pCrystalSetParms", True)
        SetMember(Crystal, "myParameterArrayList", New ArrayList From {region, fromDate})
        Return window
    End Function

    ''' <summary>The View Saved Data button's work behind its licence check: the window's ViewTheReport.</summary>
    Private Shared Function ViewTheReport(ByVal window As Form, ByVal report As String) As Form
        CallMember(window, "ViewTheReport", report, True)
        ' DoEvents lets the new viewer window finish showing before the open forms are searched.
        Application.DoEvents()
        ' The last viewer window in OpenForms is the newest; when the run opens none, as a
        ' print-only run does, the result is Nothing.
        Return Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Name = "frmCrystalViewer")
    End Function

    Private Shared Function ViewerDocument(ByVal viewer As Form) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim control As CrystalDecisions.Windows.Forms.CrystalReportViewer = CType(Member(viewer, "CrystalReportViewer"), CrystalDecisions.Windows.Forms.CrystalReportViewer)
        ' The viewer's report source is expected to be a ReportDocument, since the tests read its
        ' parameters and summary.
        Return CType(control.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
    End Function

    Private Shared Sub CloseWindows()
        ' The forms are copied to an array first, because each Dispose takes a form out of
        ' OpenForms while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Dispose()
        Next
        CType(Member(MyApplication, "ApplicationContext"), ApplicationContext).MainForm = Nothing
    End Sub

    Private Shared Function PdfText(ByVal file As String) As String
        ' The file's bytes are turned into text, so binary exports such as PDF can be searched for
        ' markers with Contains.
        Return Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
    End Function

    ' ---------------------------------------------------------------------------------------------------------------
    ' The jobs
    ' ---------------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub ReportList_ListsTheReportFilesOfAFolderUnderTheProgramFolder_AndNothingOutsideIt()
        Dim programFolder As String = NewFolder("viewer")
        Dim reports As String = Path.Combine(programFolder, "Reports")
        Directory.CreateDirectory(reports)
        File.Copy(SampleReport, Path.Combine(reports, "Sample.rpt"))
        ' A file of another kind is put in the folder, so the list is seen to keep report files
        ' only.
        File.WriteAllText(Path.Combine(reports, "Notes.txt"), "not a report")
        Using window As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINViewer"), True), Form)
            ' the folder's files are listed with the tags "on"; otherwise the logon's report list is
            SetMember(window, "strEnterpriseUserReportTags", "on")
            SetMember(window, "strHighPath", programFolder)
            CallMember(window, "LoadFiles", New DirectoryInfo(reports), "")
            Dim list As ListView = CType(Member(window, "ListViewExReportFileList"), ListView)
            ' Only Sample.rpt is listed; Notes.txt is left out.
            Assert.Equal({"Sample.rpt"}, list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())

            ' A folder that isn't under the program's folder lists no reports.
            SetMember(window, "strHighPath", Path.Combine(programFolder, "Other"))
            CallMember(window, "LoadFiles", New DirectoryInfo(reports), "")
            Assert.Empty(list.Items)
        End Using
    End Sub

    <Fact>
    Public Sub ViewSavedData_TheReportWithTwoParametersOpensInTheViewerWindowWithThoseValues()
        Dim window As Form = StartViewer("North", "2024-02-01")
        Try
            Dim viewer As Form = ViewTheReport(window, SampleReport)
            Assert.NotNull(viewer)
            Assert.True(viewer.Visible)
            Dim document As CrystalDecisions.CrystalReports.Engine.ReportDocument = ViewerDocument(viewer)
            ' Both values set in StartViewer reach the report: Region as text, and FromDate as a
            ' date built from "2024-02-01".
            Assert.Equal("North", CType(document.ParameterFields("Region").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value.ToString())
            Assert.Equal(New Date(2024, 2, 1), CDate(CType(document.ParameterFields("FromDate").CurrentValues(0), CrystalDecisions.Shared.ParameterDiscreteValue).Value))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Theory>
    <InlineData("PDF", "%PDF")>
    <InlineData("CSV", "OrderID")>
    <InlineData("TXT", "Orders by Region")>
    <InlineData("HTMLF", "<html")>
    <InlineData("EXL", "Workbook")>
    <InlineData("MSWRD", "{\rtf")>
    <InlineData("XML", "<?xml")>
    <InlineData("RPT", "[Report]")>
    Public Sub ExportOnly_ExportsEachFormatFamilyWithTheParameterValues(ByVal format As String, ByVal signature As String)
        Dim window As Form = StartViewer("South", "2024-01-01")
        Try
            ' The output's extension is the format code in lower case, for example "orders.pdf"
            ' for PDF.
            Dim output As String = Path.Combine(NewFolder("viewer"), "Orders." & format.ToLower())
            SetMember(Crystal, "pCrystalFileName", SampleReport)
            ' The run works on the rows saved in the report, not on a live query.
            SetMember(Crystal, "pCrystalKeepSavedDataBoolean", True)
            Assert.True(CBool(CallMember(Crystal, "ExportReportOnly", output, format)))
            Dim content As String = PdfText(output)
            Assert.Contains(signature, content)
            Assert.Contains("South", content)
            ' The selection formula takes the region's rows only (a report definition keeps all its saved rows).
            If format <> "RPT" Then Assert.DoesNotContain("Abbott Supplies", content)
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub View_FromTheDocumentorAndTheMasterConsole_OpensTheViewerWindowOnTheReport()
        For Each edition As String In {"frmMAINDocumentor", "frmMAINMireNiaMaster"}
            Dim window As Form = StartViewer("North", "2024-02-01")
            ' The viewer window copies its settings from the edition's window, the program's main window.
            CType(Member(MyApplication, "ApplicationContext"), ApplicationContext).MainForm = NewWindow(edition)
            Try
                Dim viewer As Form = ViewTheReport(window, SampleReport)
                ' The edition's window name is given as the assertion message, so a failure shows
                ' which edition failed.
                Assert.True(viewer IsNot Nothing AndAlso viewer.Visible, edition)
                Assert.Equal("Orders by Region", ViewerDocument(viewer).SummaryInfo.ReportTitle)
            Finally
                CloseWindows()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub PrintOnly_TheReportListsPrintOnlyItemPrintsTheReportToAFile()
        Dim window As Form = StartViewer("East", "2024-01-01")
        Try
            ' The printer writes its output to files in this folder; the files already there are
            ' recorded, so only the new one is counted.
            Dim printed As String = Path.Combine(Path.GetTempPath(), "PrintedReports")
            Dim before As String() = If(Directory.Exists(printed), Directory.GetFiles(printed), New String() {})
            SetMember(Crystal, "pCrystalPrinterName", "DEFAULT")
            SetMember(Crystal, "pCrystalPrinterCopies", "1")
            ' With Print Only checked, ViewTheReport prints instead of opening a viewer window, so
            ' no viewer window is found.
            CType(Member(window, "RunReportPrintOnlyToolStripMenuItem"), ToolStripMenuItem).Checked = True
            ' With global monitoring on, the run's statistics row goes to the monitoring database.
            Dim monitor As New SqlJobsTests.StandIn()
            SetMember(MyApplication, "gbGlobalMonitorFlag", 2)
            SetMember(MyApplication, "gGlobalMonitoringConnectionString", monitor.ConnectionString)
            SetMember(MyApplication, "gGlobalMonitoringSchema", "dbo")
            Try
                Assert.Null(ViewTheReport(window, SampleReport))
            Finally
                ' The flag is cleared in Finally, so later tests run without monitoring even when
                ' the run fails.
                SetMember(MyApplication, "gbGlobalMonitorFlag", 0)
                monitor.Dispose()
            End Try
            ' Exactly one new file must appear, and it carries the region's value.
            Dim newFiles As String() = Directory.GetFiles(printed).Except(before).ToArray()
            Assert.Single(newFiles)
            Assert.Contains("East", PdfText(newFiles(0)))
            ' The monitoring database received a statistics row for the viewer in the given
            ' schema.
            Assert.Contains(monitor.Statements(), Function(statement) statement.StartsWith("insert into [dbo].[jncclstViewerMaster] values("))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub SendAMail_TheViewerWindowsEmailButtonDeliversTheReportAsAPdfToTheSmtpServer()
        Dim mailbox As String = NewFolder("viewer")
        ' The mail server delivers into a Maildir, which needs its cur, new and tmp folders.
        For Each part As String In {"cur", "new", "tmp"}
            Directory.CreateDirectory(Path.Combine(mailbox, part))
        Next
        Dim port As Integer = FreePort()
        ' aiosmtpd listens on the free port with its Mailbox handler, writing each message it
        ' receives into the Maildir.
        Using server As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & port & " -c aiosmtpd.handlers.Mailbox """ & mailbox & """") With {.UseShellExecute = False})
            Try
                WaitForPort(port)
                Dim window As Form = StartViewer("West", "2024-01-01")
                SetMember(MyApplication, "gSMTPServer", "127.0.0.1")
                SetMember(MyApplication, "gSMTPPort", port)
                Dim viewer As Form = ViewTheReport(window, SampleReport)
                ' A unique subject picks out this test's mail among any others in the mailbox.
                Dim subject As String = "Orders " & Guid.NewGuid().ToString("N")
                Dim sent As Boolean = False
                ' The e-mail button's click does not return while its windows are open, so these
                ' timers, which tick on the window thread, fill in the mail window and answer any
                ' message box meanwhile.
                Dim driver As New Timer With {.Interval = 200}
                Dim answer As New Timer With {.Interval = 300}
                AddHandler answer.Tick, Sub(sender, e)
                                            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                ' Any form of type MessageBoxForm that is open is
                                                ' closed at each tick.
                                                If f.GetType().Name = "MessageBoxForm" Then f.Close()
                                            Next
                                        End Sub
                answer.Start()
                AddHandler driver.Tick, Sub(sender, e)
                                            Dim mail As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "frmCrystalViewerSendAMail")
                                            ' The handler waits until the mail window is both open
                                            ' and visible.
                                            If mail Is Nothing OrElse Not mail.Visible Then Return
                                            ' The timer is stopped first, so a later tick cannot
                                            ' fill in and send the mail a second time.
                                            driver.Stop()
                                            CType(Member(mail, "TextBoxFromAddress"), Control).Text = "reports@example.test"
                                            CType(Member(mail, "TextBoxFromName"), Control).Text = "Report Viewer"
                                            CType(Member(mail, "TextBoxToAddress"), Control).Text = "boss@example.test"
                                            CType(Member(mail, "TextBoxCCAddress"), Control).Text = "sales@example.test"
                                            ' the BCC box is left blank, as most mails leave it
                                            CType(Member(mail, "TextBoxSubject"), Control).Text = subject
                                            CType(Member(mail, "JnButtonSend"), Button).PerformClick()
                                            sent = CType(Member(mail, "LabelSuccessfulEmail"), Control).Text <> ""
                                            mail.Close()
                                        End Sub
                driver.Start()
                CType(Member(viewer, "JnButtonEmail"), Button).PerformClick()
                driver.Dispose()
                answer.Dispose()
                ' Delivered messages land in the Maildir's new folder; only those with this test's
                ' subject are kept.
                Dim delivered As String() = Directory.GetFiles(Path.Combine(mailbox, "new")).Select(Function(f) File.ReadAllText(f)).Where(Function(t) t.Contains(subject)).ToArray()
                Assert.Single(delivered)
                Assert.Contains("boss@example.test", delivered(0))
                Assert.Contains("Cc: sales@example.test", delivered(0))
                ' The attachment's name comes from the report's name with a PDF extension.
                Assert.Contains("Sample.PDF", delivered(0))
                ' The attachment is the report exported to PDF with the run's values.
                Dim part As String = delivered(0).Substring(delivered(0).IndexOf("Content-Transfer-Encoding: base64", delivered(0).IndexOf("application/pdf")))
                ' A blank line separates the part's headers from its body; adding 2 skips both
                ' line feeds.
                Dim body As String = part.Substring(part.IndexOf(vbLf & vbLf) + 2)
                ' Base64 has no '-', so the first "--" starts the next MIME boundary; the line
                ' breaks are removed so the body can be decoded.
                body = body.Substring(0, body.IndexOf("--")).Replace(vbCr, "").Replace(vbLf, "")
                Dim attached As String = Text.Encoding.GetEncoding(28591).GetString(Convert.FromBase64String(body))
                Assert.StartsWith("%PDF", attached)
                Assert.Contains("West", attached)
            Finally
                CloseWindows()
                ' The mail server is killed in Finally, even when a step above fails.
                server.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SendAMail_AFailedSend_IsReportedOnTheViewersStatusBar()
        Dim window As Form = StartViewer("West", "2024-01-01")
        Try
            Dim mail As Type = Program.GetType("Report_Runner.jnMail")
            ' The mail settings are cleared first, so values left by earlier tests do not take
            ' part in this send.
            CallMember(mail, "jnClearMailSettings")
            SetMember(mail, "strMailServer", "127.0.0.1")
            ' Nothing listens on the free port, so the connection and the send fail.
            SetMember(mail, "intPort", FreePort())
            SetMember(mail, "strMailFromAddress", "reports@example.test")
            CType(Member(mail, "strMailArrayListTo"), ArrayList).Add("boss@example.test")

            Assert.False(CBool(CallMember(mail, "Chilkat_SMTP", "", "The report", "", "", False, False, "", "", False)))
            ' The failure is reported in the status label of the main viewer window.
            Assert.Equal("E-mail failed", CStr(Member(Member(window, "lblBarStatus"), "Text")))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub SendAMail_AFailedSend_PutsNoCopyInTheImapSentFolder()
        Dim window As Form = StartViewer("West", "2024-01-01")
        Try
            Dim subject As String = "Unsent report " & Guid.NewGuid().ToString("N")
            Dim mail As Type = Program.GetType("Report_Runner.jnMail")
            CallMember(mail, "jnClearMailSettings")
            SetMember(mail, "strMailServer", "127.0.0.1")
            SetMember(mail, "intPort", FreePort())
            SetMember(mail, "strMailID", "testuser")
            SetMember(mail, "strMailPassword", "secret")
            SetMember(mail, "strMailFromAddress", "reports@example.test")
            SetMember(mail, "strMailSubject", subject)
            ' With IMAP settings given, a successful send would also store a copy in the Sent box.
            SetMember(mail, "strIMAPServer", "127.0.0.1")
            SetMember(mail, "intIMAPPort", 1143)
            SetMember(mail, "strIMAPBox", "Sent")
            CType(Member(mail, "strMailArrayListTo"), ArrayList).Add("boss@example.test")

            Assert.False(CBool(CallMember(mail, "Chilkat_SMTP", "", "The report", "", "", False, False, "", "", False)))
            ' EVENTS_MAILDIR chooses the mail folder; without it a fixed path is used, and the
            ' Sent box is its ".Sent" subfolder.
            Dim sentFolder As String = Path.Combine(If(Environment.GetEnvironmentVariable("EVENTS_MAILDIR"), "/tmp/events-mail/mail/testuser/Maildir"), ".Sent")
            ' No stored copy contains this test's subject.
            Assert.Empty(Directory.GetFiles(sentFolder, "*", SearchOption.AllDirectories).Where(Function(f) File.ReadAllText(f).Contains(subject)))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub ReportInformation_ShowsTheReportsSummary()
        ' Only the globals and the main window that StartViewer sets are needed, so its result is
        ' not kept.
        StartViewer("North", "2024-01-01")
        Try
            Using information As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmReportInformationFavorite"), True), Form)
                SetMember(information, "strReportFileName", SampleReport)
                information.Show()
                ' DoEvents lets the window's load fill in the report's summary.
                Application.DoEvents()
                Assert.Equal("Orders by Region", CType(Member(information, "TextBoxTitle"), Control).Text)
                Assert.Equal("Sample report with two parameters", CType(Member(information, "TextBoxSubject"), Control).Text)
                Assert.Contains("Yes", CType(Member(information, "TextBoxSavedData"), Control).Text)
            End Using
        Finally
            CloseWindows()
        End Try
    End Sub

    ' ---------------------------------------------------------------------------------------------------------------
    ' The PDF jobs (jnQuickPDF) on exported reports
    ' ---------------------------------------------------------------------------------------------------------------

    Private Shared ReadOnly Property QuickPdf As Type
        Get
            Return Program.GetType("Report_Runner.jnQuickPDF")
        End Get
    End Property

    ''' <summary>The sample report of the region exported to PDF (ExportReportOnly), in the folder.</summary>
    Private Shared Function ExportPdf(ByVal folder As String, ByVal region As String) As String
        ' Every export uses the same date; only the region and the file name change.
        SetMember(Crystal, "myParameterArrayList", New ArrayList From {region, "2024-01-01"})
        SetMember(Crystal, "pCrystalFileName", SampleReport)
        SetMember(Crystal, "pCrystalKeepSavedDataBoolean", True)
        Dim pdf As String = Path.Combine(folder, region & ".pdf")
        Assert.True(CBool(CallMember(Crystal, "ExportReportOnly", pdf, "PDF")))
        Return pdf
    End Function

    ''' <summary>The program's PDF library (as the PDF jobs make it), unlocked, with the file loaded; its load result.</summary>
    Private Shared Function LoadPdf(ByVal file As String, ByVal password As String, ByRef library As Object) As Integer
        ' The library is late-bound as Object, so UnlockKey, LoadFromFile and the other calls are
        ' resolved at run time.
        library = CallMember(QuickPdf, "jnQuickPDF_GetLibrary", "")
        library.UnlockKey("YOUR-QUICKPDF-UNLOCK-KEY")
        ' The tests take a load result of 1 as a successful open.
        Return CInt(library.LoadFromFile(file, password))
    End Function

    ''' <summary>Closes the message boxes the PDF jobs show (a modal box is answered from a timer).</summary>
    Private Shared Function CloseMessageBoxes() As Timer
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub(sender, e)
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       ' Any modal form open at a tick is closed, whichever job
                                       ' showed it.
                                       If f.Modal Then f.Close()
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    <Fact>
    Public Sub QuickPdf_MergesTwoReportsIntoOnePdf_WhosePageCountIsTheSumOfTheirs()
        StartViewer("North", "2024-01-01")
        Try
            Dim folder As String = NewFolder("viewer")
            Dim files As New ArrayList From {ExportPdf(folder, "North"), ExportPdf(folder, "South")}
            Dim merged As String = Path.Combine(folder, "Merged.pdf")
            Assert.True(CBool(CallMember(QuickPdf, "jnQuickPDF_MergeFileList", files, merged, "", "", "")))
            ' The page count job (it also runs the PDF post-process program, which none is set up as here).
            Using answer As Timer = CloseMessageBoxes()
                Assert.True(CBool(CallMember(QuickPdf, "jnQuickPDF_DoPDFCompressionAndGetSetPDFVariables", merged)))
            End Using
            ' Each export is one page, so the merged PDF has 1 + 1 = 2 pages.
            Assert.Equal(2, CInt(Member(Program.GetType("Report_Runner.ReportRunner"), "vPDFPageCount")))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub QuickPdf_MergeWithAPassword_TheMergedPdfOpensOnlyWithIt()
        StartViewer("North", "2024-01-01")
        Try
            Dim folder As String = NewFolder("viewer")
            Dim files As New ArrayList From {ExportPdf(folder, "East"), ExportPdf(folder, "West")}
            Dim merged As String = Path.Combine(folder, "Protected.pdf")
            Assert.True(CBool(CallMember(QuickPdf, "jnQuickPDF_MergeFileList", files, merged, "secret", "11111111", "")))
            Dim library As Object = Nothing
            ' Without the password the merged file does not open; with it, it opens and keeps both
            ' pages.
            Assert.NotEqual(1, LoadPdf(merged, "", library))
            Assert.Equal(1, LoadPdf(merged, "secret", library))
            Assert.Equal(2, CInt(library.PageCount()))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub QuickPdf_BookmarkTitle_TheFirstBookmarkTakesTheReportsHeading_OrAPlaceholderForNone()
        Dim folder As String = NewFolder("viewer")
        For Each heading As String In {"Orders by Region", ""}
            ' The same file is rewritten on each pass, so each heading starts from a fresh PDF
            ' whose one bookmark is titled Report.
            Dim pdf As String = Path.Combine(folder, "Bookmarked.pdf")
            File.WriteAllBytes(pdf, PdfWithOneBookmark("Report"))
            Assert.True(CBool(CallMember(QuickPdf, "jnUpdateBookmarksReportHeadingFromCrystal", pdf, heading)))
            Dim library As Object = Nothing
            Assert.Equal(1, LoadPdf(pdf, "", library))
            ' GetOutlineID(1) gives the first bookmark; an empty heading gives "Unknown Report
            ' Title".
            Assert.Equal(If(heading = "", "Unknown Report Title", heading), CStr(library.OutlineTitle(library.GetOutlineID(1))))
        Next
    End Sub

    <Fact>
    Public Sub QuickPdf_MergeContentStreams_WithAWrongPassword_FailsAndLeavesThePdfAsItWas()
        StartViewer("North", "2024-01-01")
        Try
            Dim folder As String = NewFolder("viewer")
            Dim pdf As String = Path.Combine(folder, "Protected.pdf")
            ' Merging a single file is used here only to make a password-protected PDF.
            Assert.True(CBool(CallMember(QuickPdf, "jnQuickPDF_MergeFileList", New ArrayList From {ExportPdf(folder, "East")}, pdf, "secret", "11111111", "")))
            Dim before As Byte() = File.ReadAllBytes(pdf)
            ' This job returns True when a step failed.
            Assert.True(CBool(CallMember(QuickPdf, "jnQuickPDF_MergeAllContentStreams", pdf, "wrong")))
            ' A failed job leaves the file byte for byte as it was.
            Assert.Equal(before, File.ReadAllBytes(pdf))
        Finally
            CloseWindows()
        End Try
    End Sub

    ''' <summary>A one-page PDF whose outline holds one bookmark with the title.</summary>
    Private Shared Function PdfWithOneBookmark(ByVal title As String) As Byte()
        ' The objects are numbered by their place, 1 to 5: the catalog names the pages (2) and the
        ' outline (4), and the outline's one item (5) carries the title, which is put in
        ' unescaped, so it must not hold parentheses or backslashes.
        Dim objects As String() = {
            "<< /Type /Catalog /Pages 2 0 R /Outlines 4 0 R >>",
            "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] >>",
            "<< /Type /Outlines /First 5 0 R /Last 5 0 R /Count 1 >>",
            "<< /Title (" & title & ") /Parent 4 0 R /Dest [3 0 R /Fit] >>"}
        Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objects.Length - 1
            ' The text is ASCII, one byte per character, so the builder's length before each
            ' object is that object's byte offset.
            offsets.Add(pdf.Length)
            pdf.Append(i + 1).Append(" 0 obj" & vbLf).Append(objects(i)).Append(vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = pdf.Length
        ' The cross-reference table starts at object 0 and holds objects.Length + 1 = 6 entries;
        ' entry 0 is the free-list head with generation 65535.
        pdf.Append("xref" & vbLf & "0 ").Append(objects.Length + 1).Append(vbLf & "0000000000 65535 f " & vbLf)
        For Each offset As Integer In offsets
            ' Each entry is a ten-digit offset, a five-digit generation and "n", ending in a space
            ' and a line feed, so every entry is 20 bytes long.
            pdf.Append(offset.ToString("0000000000")).Append(" 00000 n " & vbLf)
        Next
        ' startxref gives the byte offset of the "xref" keyword, saved before the table was
        ' written.
        pdf.Append("trailer" & vbLf & "<< /Size ").Append(objects.Length + 1).Append(" /Root 1 0 R >>" & vbLf & "startxref" & vbLf).Append(xref).Append(vbLf & "%%EOF" & vbLf)
        Return Text.Encoding.ASCII.GetBytes(pdf.ToString())
    End Function

    ' ---------------------------------------------------------------------------------------------------------------
    ' The rules the jobs rest on
    ' ---------------------------------------------------------------------------------------------------------------

    <Fact>
    Public Sub ExportOnly_FailsForAMissingReport_ForSavedDataTheReportHasNot_AndForAValueOfTheWrongType()
        StartViewer("North", "2024-01-01")
        Try
            Dim folder As String = NewFolder("viewer")
            Dim output As String = Path.Combine(folder, "Orders.pdf")
            ' Saved data is asked for in all three cases, so the second case fails because the
            ' report has none.
            SetMember(Crystal, "pCrystalKeepSavedDataBoolean", True)

            SetMember(Crystal, "pCrystalFileName", Path.Combine(folder, "Missing.rpt"))
            Assert.False(CBool(CallMember(Crystal, "ExportReportOnly", output, "PDF")))

            Dim withoutData As String = Path.Combine(folder, "NoData.rpt")
            ' The copy gets a SaveData=No line after the Orientation=Portrait line, marking it as
            ' a report without saved rows.
            File.WriteAllText(withoutData, File.ReadAllText(SampleReport).Replace("Orientation=Portrait", "Orientation=Portrait" & vbLf & "SaveData=No"))
            SetMember(Crystal, "pCrystalFileName", withoutData)
            Assert.False(CBool(CallMember(Crystal, "ExportReportOnly", output, "PDF")))

            ' A date parameter given a value that is no date: the parameters can't be set, nothing is exported.
            SetMember(Crystal, "pCrystalFileName", SampleReport)
            SetMember(Crystal, "myParameterArrayList", New ArrayList From {"North", "not a date"})
            Assert.False(CBool(CallMember(Crystal, "ExportReportOnly", output, "PDF")))
            ' With the parameters refused, no output file is created at all.
            Assert.False(File.Exists(output))
        Finally
            CloseWindows()
        End Try
    End Sub

    <Fact>
    Public Sub EnterpriseLogon_TakesThePasswordAsStored_AndRefusesItInOtherLetterCase()
        Dim usersFile As String = Path.Combine(NewFolder("viewer"), "ReportsUsers.xml")
        Dim users As New DataTable("User")
        For Each column As String In {"UserID", "Password", "AccessReportTags", "EnterpriseHideLeft", "EnterpriseHideRight", "EnterpriseHideBottom", "EnterpriseReportParameters"}
            users.Columns.Add(column)
        Next
        ' One user row, with values in the order of the columns above.
        users.Rows.Add("alice", "Secret1", "[SALES]", "False", "False", "False", "NO")
        users.WriteXml(usersFile)
        ' The two globals are saved here and restored in Finally, so later tests get them back as
        ' they were.
        Dim usersFileBefore As Object = Member(MyApplication, "gViewerEnterpriseUsersFile")
        Dim modeBefore As Object = Member(MyApplication, "gViewerEnterprise_LMODE")
        SetMember(MyApplication, "gViewerEnterpriseUsersFile", usersFile)
        ' the users file, not the enterprise database
        SetMember(MyApplication, "gViewerEnterprise_LMODE", "True")
        Try
            Using window As Form = CType(Activator.CreateInstance(Program.GetType("Report_Runner.frmMAINViewer"), True), Form)
                ' The right password returns the user's report tags; the same password in other
                ' letter case returns an empty string, so the comparison is case-sensitive.
                Assert.Equal("[SALES]", CStr(CallMember(window, "EnterpriseLogon", "alice", "Secret1")))
                Assert.Equal("", CStr(CallMember(window, "EnterpriseLogon", "alice", "SECRET1")))
            End Using
        Finally
            SetMember(MyApplication, "gViewerEnterpriseUsersFile", usersFileBefore)
            SetMember(MyApplication, "gViewerEnterprise_LMODE", modeBefore)
        End Try
    End Sub

End Class
