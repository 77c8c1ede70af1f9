' Call proxy: the header picture of the scheduler window (frmScheduler.ReflectionImage1).
Namespace Global.Singletons
    Friend NotInheritable Class Marker1482
        Public Shared Function GetItem(form As Global.Report_Runner.frmScheduler) As DevComponents.DotNetBar.Controls.ReflectionImage
            Return form.ReflectionImage1
        End Function
    End Class
End Namespace
