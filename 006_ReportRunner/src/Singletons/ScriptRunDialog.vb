' Call proxy: the window the text editor hands a script file to, to run it from its template list. The program holds
' no such window, so the target can't be told: a plain dialog whose title shows the script file it was given.
Namespace Global.Singletons
    Friend NotInheritable Class ScriptRunDialog
        Public Shared Function GetForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Form
            Return New Form With {.StartPosition = FormStartPosition.CenterParent, .ClientSize = New System.Drawing.Size(480, 80)}
        End Function
    End Class
End Namespace
