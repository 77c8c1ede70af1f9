' Call proxy: the documentor's reports assistant's master report's statistics section (CheckBoxShowStatistics).
Namespace Global.Singletons
    Public NotInheritable Class Token133
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxShowStatistics
        End Function
    End Class
End Namespace
