' Call proxy: gives the "please wait" label of the mail rule editor, shown while a mailbox test runs.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder02416
        Public Shared Function Resolve(editor As Global.Report_Runner.frmEventsEditorMail) As System.Windows.Forms.Label
            Return editor.LabelPleaseWait
        End Function
    End Class
End Namespace
