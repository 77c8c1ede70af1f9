' Call proxy: forwards to the viewer window's timer, frmMAINViewer.Timer1.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0624
        Public Shared Function GetValue(form As Global.Report_Runner.frmMAINViewer) As Timer
            Return form.Timer1
        End Function
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As Timer
            Return form.Timer1
        End Function
    End Class
End Namespace
