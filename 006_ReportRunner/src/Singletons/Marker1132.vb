' Call proxy: repaints the Batch window.
Namespace Global.Singletons
    Friend NotInheritable Class Marker1132
        Public Shared Sub Refresh(form As Form)
            form.Refresh()
        End Sub
    End Class
End Namespace
