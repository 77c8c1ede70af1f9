' Call proxy: reads an item of a list by index.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1344
        Public Shared Function Invoke(items As Object, index As Integer) As Object
            Return items(index)
        End Function
    End Class
End Namespace
