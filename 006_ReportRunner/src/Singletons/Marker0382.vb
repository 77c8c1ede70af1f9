' Call proxy: the documentor's reports assistant's formulas report's show-text option (CheckBoxShowFormulaText).
Namespace Global.Singletons
    Public NotInheritable Class Marker0382
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowFormulaText
        End Function
    End Class
End Namespace
