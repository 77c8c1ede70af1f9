' Call proxy: the documentor's reports assistant's master report's objects section (CheckBoxShowObjects).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel107
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowObjects
        End Function
    End Class
End Namespace
