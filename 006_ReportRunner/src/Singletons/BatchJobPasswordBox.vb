' Call proxy: the batch job window's password box.
Namespace Global.Singletons
    Friend NotInheritable Class BatchJobPasswordBox
        Public Shared Function GetPassword(job As Object) As Object
            Return job.TextBoxPassword
        End Function
    End Class
End Namespace
