' Call proxy: shows a balloon message from the viewer's notification icon.
Namespace Global.Singletons
    Friend NotInheritable Class ViewerBalloonTip
        Public Shared Sub ShowBalloon(text As String, title As String)
            Dim icon As NotifyIcon = Global.Report_Runner.My.MyProject.Forms.frmMAINViewer.NotifyIconViewer
            icon.Visible = True
            icon.ShowBalloonTip(5000, title, text, ToolTipIcon.Info)
        End Sub
    End Class
End Namespace
