' Call proxy: the Documentor window's timer, frmMAINDocumentor.Timer1.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker042
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINDocumentor) As Timer
            Return form.Timer1
        End Function
    End Class
End Namespace
