' Call proxy: puts the cursor back to the default one.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder08711
        Public Shared Sub Reset()
            Cursor.Current = Cursors.Default
        End Sub
    End Class
End Namespace
