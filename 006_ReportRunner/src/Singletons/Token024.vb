' Call proxy: a new random number generator (New Random).
Namespace Global.Singletons
    Public NotInheritable Class Token024
        Public Shared Function Create() As Random
            Return New Random()
        End Function
    End Class
End Namespace
