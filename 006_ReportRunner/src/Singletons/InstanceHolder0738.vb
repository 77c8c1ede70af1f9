' Call proxy: the documentor's reports assistant's master report's parameters section (CheckBoxShowParameters).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0738
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowParameters
        End Function
    End Class
End Namespace
