' Call proxy: forwards to the Value of a progress bar.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder03312
        Public Shared Function GetValue(bar As Object) As Integer
            Return CInt(bar.Value)
        End Function
    End Class
End Namespace
