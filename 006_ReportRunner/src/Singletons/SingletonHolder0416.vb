' Call proxy: reads a key event's KeyData.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0416
        Public Shared Function GetKeyData(e As KeyEventArgs) As Keys
            Return e.KeyData
        End Function
    End Class
End Namespace
