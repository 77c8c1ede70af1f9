' Call proxy: the documentor's reports assistant's master report's formulas section (CheckBoxShowFormulas).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0869
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowFormulas
        End Function
    End Class
End Namespace
