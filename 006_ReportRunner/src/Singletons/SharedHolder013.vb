' Call proxy: the find-in-batches window's search-in-settings-INI choice (RadioButtonSettingsINI).
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder013
        Public Shared Function Run(form As Global.Report_Runner.frmAnalyzeFindReplace) As System.Windows.Forms.RadioButton
            Return form.RadioButtonSettingsINI
        End Function
    End Class
End Namespace
