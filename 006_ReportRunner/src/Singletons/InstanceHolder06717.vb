' Call proxy: the documentor's reports assistant's formulas report's only-multiples option (CheckBoxShowOnlyMultiples).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder06717
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowOnlyMultiples
        End Function
    End Class
End Namespace
