' Call proxy: the documentor's reports assistant's master report's tables section (CheckBoxShowTables).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder076
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowTables
        End Function
    End Class
End Namespace
