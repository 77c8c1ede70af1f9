' Call proxy: the documentor's reports assistant's master report choice (CheckBoxMaster).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder73
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxMaster
        End Function
    End Class
End Namespace
