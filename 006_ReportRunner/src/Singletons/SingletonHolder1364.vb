' Call proxy: the documentor's reports assistant's fields cross-reference choice (CheckBoxFieldsXREF).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1364
        Public Shared Function Invoke(form As Global.Report_Runner.frmJNRRDReportsAssistant) As System.Windows.Forms.CheckBox
            Return form.CheckBoxFieldsXREF
        End Function
    End Class
End Namespace
