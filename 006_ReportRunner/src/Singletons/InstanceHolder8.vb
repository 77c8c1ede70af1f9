' Call proxy: the documentor's reports assistant's database cross-reference choice (CheckBoxDatabaseXREF).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder8
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxDatabaseXREF
        End Function
    End Class
End Namespace
