' Call proxy: whether this product's window runs "on set" (then the news date check and updater are skipped). The
' program keeps no such state, so the target can't be told: it is off.
Namespace Global.Singletons
    Public NotInheritable Class Holder1323
        Public Shared Function GetValue() As Boolean
            Return False
        End Function
    End Class
End Namespace
