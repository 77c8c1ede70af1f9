' Call proxy: the batch job window's user ID box.
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder38
        Public Shared Function GetUserId(job As Object) As Object
            Return job.TextBoxID
        End Function
    End Class
End Namespace
