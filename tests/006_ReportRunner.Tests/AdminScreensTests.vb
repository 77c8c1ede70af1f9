Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Report_Runner
Imports Xunit

' The enterprise admin screens' jobs through their own code (nothing in the program opens these windows, so each is
' created as its code is): the groups and users list loading the enterprise users file into its grid, the report
' editor checking a report's entries and handing them to the reports list, and the global monitoring dashboard showing
' its SMS phone box and Test button at its own size. The windows' members are Friend or Private: they are reached by
' name.
Public Class AdminScreensTests

    Private Shared ReadOnly Program As Assembly = GetType(jnClassTwilio).Assembly

    ''' <summary>The reports list the report editor writes to (My.Forms.frmMireNiaAdminReportsList).</summary>
    Private Shared Function ReportsList() As Object
        Dim forms As Object = Program.GetType("Report_Runner.My.MyProject").GetProperty("Forms", AnyMember).GetValue(Nothing)
        Return forms.GetType().GetProperty("frmMireNiaAdminReportsList", AnyMember).GetValue(forms)
    End Function

    Private Shared Function NewReportEditor(ByVal reportFile As String, ByVal tags As String) As Form
        Dim editor As Form = NewWindow("frmMireNiaAdminReportsEditor")
        editor.Show()
        CType(Member(editor, "TextBoxFileName"), Control).Text = reportFile
        CType(Member(editor, "TextBoxName"), Control).Text = "Sales"
        CType(Member(editor, "TextBoxDescription"), Control).Text = "Monthly sales"
        CType(Member(editor, "ComboBoxTypes"), Control).Text = "Monthly"
        CType(Member(editor, "TextBoxReportTags"), Control).Text = tags
        Return editor
    End Function

    <Fact>
    Public Sub UsersList_Load_FillsTheGridFromTheEnterpriseUsersFile()
        Dim usersFile As String = Path.Combine(NewFolder("adminscreens"), "ReportsUsers.xml")
        Dim users As New DataTable("User")
        For Each column As String In {"UserId", "Password", "GroupsSelected", "SelectedFolders"}
            users.Columns.Add(column)
        Next
        users.Rows.Add("alice", "a1", "Sales", "[SALES]")
        users.Rows.Add("bob", "b2", "sales", "[HR]")
        users.WriteXml(usersFile)
        SetGlobal("gViewerEnterpriseUsersFile", usersFile)
        Try
            Using list As Form = NewWindow("frmMireNiaAdminGroupsAndUsersList")
                list.Show()
                Dim grid As DataGridView = CType(Member(list, "DataGridViewGroupsAndUsers"), DataGridView)
                Assert.Equal({"alice", "bob"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("UserId").Value)).ToArray())
                Assert.False(grid.Columns("Password").Visible)
                Assert.Equal("Total Rows: 2", CType(Member(list, "LabelRecordTotal"), Label).Text)
                ' The groups and tags the editor offers, each once.
                Assert.Equal({"SALES"}, CType(Member(list, "aArrayListGroups"), ArrayList).Cast(Of String)().ToArray())
                Assert.Equal({"[SALES]", "[HR]"}, CType(Member(list, "aArrayListReportTags"), ArrayList).Cast(Of String)().ToArray())
            End Using
        Finally
            SetGlobal("gViewerEnterpriseUsersFile", "")
        End Try
    End Sub

    <Fact>
    Public Sub Dashboard_AtItsOwnSize_ShowsTheSmsPhoneAndItsTestButton()
        Using dashboard As Form = NewWindow("frmMireNiaAdminGMDashboard")
            CType(Member(dashboard, "Timer1"), Timer).Enabled = False
            dashboard.Show()
            For Each name As String In {"MaskedTextBoxSMSPhone", "ButtonTest"}
                Dim control As Control = CType(Member(dashboard, name), Control)
                Dim shown As Rectangle = control.RectangleToScreen(control.ClientRectangle)
                Dim parent As Control = control.Parent
                While parent IsNot Nothing
                    Assert.True(parent.RectangleToScreen(parent.ClientRectangle).Contains(shown), name & " lies outside its " & parent.GetType().Name)
                    parent = parent.Parent
                End While
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ReportEditor_OK_HandsTheCheckedReportToTheReportsList()
        Dim folder As String = NewFolder("adminscreens")
        Dim reportFile As String = Path.Combine(folder, "Sales.rpt")
        File.WriteAllText(reportFile, "")
        Using editor As Form = NewReportEditor(reportFile, "[SALES], [HR]")
            editor.GetType().GetMethod("JnButtonOK_Click", AnyMember).Invoke(editor, {editor, EventArgs.Empty})
            Assert.False(editor.Visible)
        End Using

        Dim list As Object = ReportsList()
        Assert.Equal({reportFile, "Sales", "Monthly sales", "Monthly", "[SALES], [HR]", folder},
                     {"strFileName", "strName", "strDescription", "strType", "strReportTags", "strSaveDirectory"}.Select(Function(f) CStr(Member(list, f))).ToArray())
        ' The type and tags are offered again for the next new report.
        Assert.Equal({"Monthly", "[SALES], [HR]"}, {CStr(Member(list, "strSaveType")), CStr(Member(list, "strSaveReportTags"))})
    End Sub

    <Fact>
    Public Sub ReportEditor_TagWithoutItsClosingBracket_IsRefusedAndNothingIsHandedOn()
        Dim reportFile As String = Path.Combine(NewFolder("adminscreens"), "Sales.rpt")
        File.WriteAllText(reportFile, "")
        Dim list As Object = ReportsList()
        list.GetType().GetField("strFileName", AnyMember).SetValue(list, "")
        Dim message As String = ""
        ' The editor says what is wrong in a message box: it is read and closed as it opens.
        Using answering As New Timer With {.Interval = 100}
            AddHandler answering.Tick, Sub()
                                           For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                                               ' Mono's message box paints its text, which it keeps in msgbox_text.
                                               Dim text As FieldInfo = box.GetType().GetField("msgbox_text", AnyMember)
                                               message = If(text IsNot Nothing, CStr(text.GetValue(box)), String.Join(" ", box.Controls.Cast(Of Control)().Select(Function(c) c.Text)))
                                               box.Close()
                                           Next
                                       End Sub
            answering.Start()
            Using editor As Form = NewReportEditor(reportFile, "[SALES], [HR")
                editor.GetType().GetMethod("JnButtonOK_Click", AnyMember).Invoke(editor, {editor, EventArgs.Empty})
                Assert.True(editor.Visible)
            End Using
        End Using

        Assert.Contains("missing its closing bracket", message)
        Assert.Equal("", CStr(Member(list, "strFileName")))
    End Sub

End Class
