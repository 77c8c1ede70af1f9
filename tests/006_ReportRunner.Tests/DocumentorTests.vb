Imports System.IO
Imports System.Reflection
Imports System.Xml
Imports Report_Runner
Imports Xunit

' The documentor's job through the program's own code: a folder of reports documented by the documentor class as the
' Documentor window starts it (LoopDirectoryAndDocumentReports, the first line behind the window's licence check), each
' report to its <report>.rpt.xml, with and without the subfolders. The class's members are Friend or Private: they
' are reached by name.
Public Class DocumentorTests

    Private Shared ReadOnly Program As Assembly = GetType(jnClassKKLicensingManager2030).Assembly

    Private Shared ReadOnly SampleReport As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory,
                                                                                   "..", "..", "..", "..", "..", "006_ReportRunner", "samples", "Sample.rpt"))

    ''' <summary>Documents the folder as the Documentor window does, closing each parameter dialog it opens.</summary>
    Private Shared Sub Document(ByVal folder As String, ByVal folderOnly As Boolean)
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
    End Sub

    ''' <summary>The values of every attribute in the XML file.</summary>
    Private Shared Function AttributeValues(ByVal file As String) As String()
        Dim document As New XmlDocument
        document.Load(file)
        Return document.SelectNodes("//@*").Cast(Of XmlAttribute)().Select(Function(a) a.Value).ToArray()
    End Function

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
