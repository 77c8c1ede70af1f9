' Call proxy: the batch job window's logon for the report's tables: its user ID and password replace the table's when they are filled in.
Namespace Global.Singletons
    Friend NotInheritable Class JobLogonOverrides
        Public Shared Sub ApplyOverrides(job As Object, ByRef userID As String, ByRef password As String, ByRef dsn As String, ByRef database As String, tableCounter As Integer)
            If Trim(job.TextBoxID.Text) <> "" Then
                userID = Trim(job.TextBoxID.Text)
                password = job.TextBoxPassword.Text
            End If
        End Sub
    End Class
End Namespace
