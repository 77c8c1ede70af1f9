Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Report_Runner
Imports Xunit

' The documentor's jobs through the program's own code: a folder of reports documented by the documentor class as the
' Documentor window starts it (LoopDirectoryAndDocumentReports, the first line behind the window's licence check), each
' report to its <report>.rpt.xml, with and without the subfolders; the window's Documentor Reports button opening the
' reports assistant on the chosen report of the documented list; its Add Folder and Refresh Folder buttons, which stop
' at the SQL Server connection (none is set here). The class's and window's members are Friend or Private: they are
' reached by name.
Public Class DocumentorTests

    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    Private Shared ReadOnly SampleReport As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                                                                   "..", "..", "..", "..", "..", "006_ReportRunner", "samples", "Sample.rpt"))

    ''' <summary>Documents the folder as the Documentor window does, closing each parameter dialog it opens.</summary>
    Private Shared Function Document(ByVal folder As String, ByVal folderOnly As Boolean) As Object
        Dim documentor As Object = Activator.CreateInstance(Program.GetType("Report_Runner.jnClassReportRunnerDocumentor"), True)
        Using closer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each open As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().ToArray()
                                            If open.Name = "TemplateListBox" Then open.Close()
                                        Next
                                    End Sub
            closer.Start()
            documentor.GetType().GetMethod("LoopDirectoryAndDocumentReports", AnyMember).Invoke(documentor, New Object() {folder, folderOnly})
        End Using
        Return documentor
    End Function

    ''' <summary>The values of every attribute in the XML file.</summary>
    Private Shared Function AttributeValues(ByVal file As String) As String()
        Dim document As New XmlDocument
        document.Load(file)
        Return document.SelectNodes("//@*").Cast(Of XmlAttribute)().Select(Function(a) a.Value).ToArray()
    End Function

    ''' <summary>
    ''' The Documentor window the documenting runs show their progress in (My.Forms.frmMAINDocumentor), with the
    ''' documented-reports list kept in the folder; the data folder is set back after the test.
    ''' </summary>
    Private Shared Sub WithDocumentorWindow(ByVal folder As String, ByVal test As Action(Of Windows.Forms.Form))
        Dim application As Object = Member(Program.GetType("Report_Runner.My.MyProject"), "Application")
        Dim dataFolder As Object = Member(application, "gAppDataFolder")
        SetMember(application, "gAppDataFolder", folder)
        Try
            test(CType(Member(Member(Program.GetType("Report_Runner.My.MyProject"), "Forms"), "frmMAINDocumentor"), Windows.Forms.Form))
        Finally
            SetMember(application, "gAppDataFolder", dataFolder)
        End Try
    End Sub

    Private Shared Sub Click(ByVal window As Windows.Forms.Form, ByVal handler As String)
        window.GetType().GetMethod(handler, AnyMember).Invoke(window, {window, EventArgs.Empty})
    End Sub

    ''' <summary>Runs the action while a timer answers each dialog as it opens: the answer gets the dialog, and the
    ''' texts of the message boxes are returned in turn.</summary>
    Private Shared Function Answering(ByVal answer As Action(Of Windows.Forms.Form), ByVal action As Action) As List(Of String)
        Dim messages As New List(Of String)
        Using answerer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler answerer.Tick, Sub()
                                           For Each box As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(f) f.Modal).ToArray()
                                               ' Mono's message box paints its text, which it keeps in msgbox_text.
                                               Dim text As FieldInfo = box.GetType().GetField("msgbox_text", AnyMember)
                                               If text IsNot Nothing Then messages.Add(CStr(text.GetValue(box)))
                                               answer(box)
                                           Next
                                       End Sub
            answerer.Start()
            action()
        End Using
        Return messages
    End Function

    <Fact>
    Public Sub HomeTab_MainBarsComeBeforeTheStripsWithinA1600Window()
        Using window As Windows.Forms.Form = NewWindow("frmMAINDocumentor")
            window.Size = New Drawing.Size(1600, 1000)
            Dim panel As Windows.Forms.Control = CType(Member(window, "RibbonPanel1"), Windows.Forms.Control)
            panel.PerformLayout()
            Dim bars As Windows.Forms.Control() = {"RibbonBarJobs", "RibbonBarReportsAndSettings", "RibbonBarDebug", "ribbonStyleCustomization"}.Select(Function(n) CType(Member(window, n), Windows.Forms.Control)).ToArray()
            Dim strips As Integer = panel.Controls.Cast(Of Windows.Forms.Control)().Except(bars).Min(Function(c) c.Left)
            ' Jobs, Reports and Settings (Documentor Reports), Debug and style, left of every strip and inside the window.
            Assert.All(bars, Sub(b) Assert.True(b.Right <= strips AndAlso b.Right <= 1600, b.Right & " " & strips))
        End Using
    End Sub

    <Fact>
    Public Sub DocumentorReports_OpensTheAssistantOnTheChosenReport()
        Dim folder As String = NewFolder("documentor")
        File.Copy(SampleReport, Path.Combine(folder, "Orders.rpt"))
        File.Copy(SampleReport, Path.Combine(folder, "Returns.rpt"))
        Dim keys As String() = Nothing, shown As String() = Nothing
        Dim messages As List(Of String) = Nothing
        WithDocumentorWindow(folder, Sub(window)
                                         ' The folder documented as Add Folder by Name does it, the list shown in the grid, the second report chosen.
                                         Dim documentor As Object = Document(folder, True)
                                         documentor.GetType().GetMethod("AppendAllDirectories", AnyMember).Invoke(documentor, Nothing)
                                         Click(window, "ButtonItemRefresh_Click")
                                         Dim grid As Windows.Forms.DataGridView = CType(Member(window, "jnDataGridView"), Windows.Forms.DataGridView)
                                         grid.CurrentCell = grid.Rows(1).Cells(0)
                                         messages = Answering(Sub(f)
                                                                  If f.Name = "frmJNRRDReportsAssistant" Then keys = {CStr(Member(f, "strSingleReportKey")), CStr(Member(f, "strFilteredReportsKeys"))}
                                                                  f.Close()
                                                              End Sub, Sub() Click(window, "ButtonItemReports_Click"))
                                         ' The Find box keeps the reports whose column named in Columns to filter holds its text, with subreports hidden.
                                         CType(Member(window, "CheckBoxHideSubReports"), Windows.Forms.CheckBox).Checked = True
                                         CType(Member(window, "TextBoxXFilterColumns"), Windows.Forms.Control).Text = "rmReportFileNameShort"
                                         CType(Member(window, "TextBoxXFilterFindValue"), Windows.Forms.Control).Text = "turn"
                                         shown = CType(Member(window, "oCurrentDataTable"), Data.DataTable).DefaultView.Cast(Of Data.DataRowView)().Select(Function(row) CStr(row("rmReportFileNameShort"))).ToArray()
                                     End Sub)

        Assert.Empty(messages)
        Assert.Equal(Path.Combine(folder, "Returns.rpt"), keys(0))
        Assert.Contains(Path.Combine(folder, "Orders.rpt"), keys(1))
        Assert.Contains(Path.Combine(folder, "Returns.rpt"), keys(1))
        Assert.Equal({"Returns.rpt"}, shown)
    End Sub

    <Fact>
    Public Sub AddFolderThenRefreshFolder_SayWhyTheConnectFailedAndAskAgainForTheChosenFolder()
        Dim folder As String = NewFolder("documentor")
        File.Copy(SampleReport, Path.Combine(folder, "Orders.rpt"))
        Dim messages As List(Of String) = Nothing
        Dim buttons As DevComponents.DotNetBar.SubItemsCollection = Nothing
        WithDocumentorWindow(folder, Sub(window)
                                         Dim dialog As Windows.Forms.FolderBrowserDialog = CType(Member(window, "FolderBrowserDialog1"), Windows.Forms.FolderBrowserDialog)
                                         buttons = CType(Member(window, "RibbonBarJobs"), DevComponents.DotNetBar.RibbonBar).Items
                                         ' The folder is chosen in the folder dialog; Refresh Folder's question is answered Yes.
                                         messages = Answering(Sub(f)
                                                                  Dim choice As String = If(f.Controls.OfType(Of Windows.Forms.TreeView)().Any(), "OK", "Yes")
                                                                  If choice = "OK" Then dialog.SelectedPath = folder
                                                                  Dim button As Windows.Forms.Button = f.Controls.OfType(Of Windows.Forms.Button)().FirstOrDefault(Function(b) b.Text = choice)
                                                                  If button IsNot Nothing Then button.PerformClick() Else f.Close()
                                                              End Sub, Sub()
                                                                           Click(window, "ButtonItemAddDirectory_Click")
                                                                           Click(window, "ButtonItemRefreshDirectory_Click")
                                                                       End Sub)
                                     End Sub)

        ' Each error box says why, Refresh Folder asks about the folder Add Folder chose, and the Reports buttons that
        ' Refresh Folder turned off are on again.
        Dim why As String = "SQLServer_Connect - The ConnectionString property has not been initialized."
        Assert.Equal({why, folder, why}, messages)
        Assert.All(buttons.Cast(Of DevComponents.DotNetBar.BaseItem)(), Sub(b) Assert.True(b.Enabled))
    End Sub

    <Fact>
    Public Sub FolderOfTwoReports_Documented_GivesEachReportItsXmlWithParametersAndTables()
        Dim folder As String = NewFolder("documentor")
        File.Copy(SampleReport, Path.Combine(folder, "Orders.rpt"))
        Directory.CreateDirectory(Path.Combine(folder, "Customers"))
        File.WriteAllLines(Path.Combine(folder, "Customers", "Customers.rpt"), {
            "[Report]", "Title=Customers", "RecordSelection={Customers.Name} = {?Customer}",
            "[Parameter]", "Name=Customer", "Type=String", "Kind=Discrete",
            "[Table]", "Name=Customers", "Server=SampleServer", "Database=Sales",
            "[Data]", "Columns=Name|City", "Row=Abbott Supplies|Leeds"})

        Document(folder, False)

        ' Each report's parameters stand in its selection formula, and each table with its server.
        Dim orders As String() = AttributeValues(Path.Combine(folder, "Orders.rpt.xml"))
        Dim customers As String() = AttributeValues(Path.Combine(folder, "Customers", "Customers.rpt.xml"))
        Assert.Contains(orders, Function(v) v.Contains("{?Region}") AndAlso v.Contains("{?FromDate}"))
        Assert.Contains("Orders", orders)
        Assert.Contains("SampleServer", orders)
        Assert.Contains(customers, Function(v) v.Contains("{?Customer}"))
        Assert.Contains("Customers", customers)
        Assert.DoesNotContain(customers, Function(v) v.Contains("{?Region}"))
    End Sub

    <Fact>
    Public Sub FolderOnly_LeavesTheSubfolderUndocumented()
        Dim folder As String = NewFolder("documentor")
        File.Copy(SampleReport, Path.Combine(folder, "Orders.rpt"))
        Directory.CreateDirectory(Path.Combine(folder, "Old"))
        File.Copy(SampleReport, Path.Combine(folder, "Old", "Orders2019.rpt"))

        Document(folder, True)

        Assert.True(File.Exists(Path.Combine(folder, "Orders.rpt.xml")))
        Assert.False(File.Exists(Path.Combine(folder, "Old", "Orders2019.rpt.xml")))
    End Sub

End Class
