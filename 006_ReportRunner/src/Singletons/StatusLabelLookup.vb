' Call proxy: the Options window's test-mail status label (lblTestMailStatus).
Namespace Global.Singletons
    Public NotInheritable Class StatusLabelLookup
        Public Shared Function Invoke(form As Global.Report_Runner.frmOptionsAndSettings) As System.Windows.Forms.Label
            Return form.lblTestMailStatus
        End Function
    End Class
End Namespace
