' Call proxy: the documentor's reports assistant's formulas report grouped by text (RadioButtonGroupByFormulaText).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder07012
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.RadioButton
            Return form.RadioButtonGroupByFormulaText
        End Function
    End Class
End Namespace
