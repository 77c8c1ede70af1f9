' Call proxy: gives the wait cursor (WaitCursor); Invoke gives the default cursor.
Namespace Global.Singletons
    Public NotInheritable Class ErrorReporter
        Public Shared Function WaitCursor() As Cursor
            Return Cursors.WaitCursor
        End Function
        Public Shared Function Invoke() As Cursor
            Return Cursors.Default
        End Function
    End Class
End Namespace
