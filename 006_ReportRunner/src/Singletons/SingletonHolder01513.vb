' Call proxy: the documentor's reports assistant's formulas report grouped by name (RadioButtonGroupByFormulaName).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder01513
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonGroupByFormulaName
        End Function
    End Class
End Namespace
