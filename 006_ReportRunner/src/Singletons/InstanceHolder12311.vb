' Call proxy: forwards to Date.Compare.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder12311
        Public Shared Function Invoke(first As Date, second As Date) As Integer
            ' Negative when first is earlier, zero when equal, positive when later; only ticks are
            ' compared, not Kind.
            Return Date.Compare(first, second)
        End Function
    End Class
End Namespace
