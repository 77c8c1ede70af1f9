' Call proxy: the monitoring reports assistant's reports-viewed choice (CheckBoxReportsViewed).
Namespace Global.Singletons
    Public NotInheritable Class NotchSlot
        Public Shared Function Invoke(form As Global.Report_Runner.frmGMReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxReportsViewed
        End Function
    End Class
End Namespace
