' Call proxy: the viewer window's data connection pane, which the enterprise edition hides.
Namespace Global.Singletons
    Friend NotInheritable Class Marker0092
        Public Shared Function GetControl(form As Global.Report_Runner.frmMAINViewer) As DevComponents.DotNetBar.Bar
            Return form.BarRightDataConnection
        End Function
    End Class
End Namespace
