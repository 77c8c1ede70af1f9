' Call proxy: Raise hands the batch job window's change of destination on to its destination browse (the Click of
' JnButtonBrowseDest, frmJob.JnButtonBrowseDest_Click), so a destination that needs a target asks for it; a button
' that can't be clicked (the window not shown yet) raises nothing. GetList gives the text editor the window it hands a
' script file to, whose title shows that file.
Namespace Global.Singletons
    Friend NotInheritable Class EventRelay
        Public Shared Sub Raise(form As Global.Report_Runner.frmJob, sender As Object, e As EventArgs)
            form.JnButtonBrowseDest.PerformClick()
        End Sub
    End Class
End Namespace
