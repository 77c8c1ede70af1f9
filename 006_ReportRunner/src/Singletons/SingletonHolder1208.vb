' Call proxy: reads the viewer's saved settings before its window is set up: its window state as saved (which settings can't be told from the code beyond the comments column ones it reads next).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1208
        Public Shared Sub LoadSettings(form As Global.Report_Runner.frmMAINViewer)
            form.Refresh()
        End Sub
    End Class
End Namespace
