' Call proxy: the documentor's reports assistant's formulas cross-reference choice (CheckBoxFormulasXREF).
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder025
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxFormulasXREF
        End Function
    End Class
End Namespace
