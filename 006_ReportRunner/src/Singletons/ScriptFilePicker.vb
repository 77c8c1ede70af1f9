' Call proxy: lets the user pick script files for the text editor (frmTextEditor.PickScripts).
Namespace Global.Singletons
    Friend NotInheritable Class ScriptFilePicker
        Public Shared Function PickScripts(form As Global.Report_Runner.frmTextEditor, filter As String) As String
            Return form.PickScripts(form, filter)
        End Function
    End Class
End Namespace
