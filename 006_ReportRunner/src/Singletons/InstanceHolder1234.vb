' Call proxy: forwards to Control.Cursor.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1234
        Public Shared Sub SetCursor(control As Control, cursor As Cursor)
            control.Cursor = cursor
        End Sub
    End Class
End Namespace
