' Call proxy: the documentor's reports assistant's master report's group selection section (CheckBoxShowGroupRecordSelection).
Namespace Global.Singletons
    Public NotInheritable Class PaletteSwatch
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowGroupRecordSelection
        End Function
    End Class
End Namespace
