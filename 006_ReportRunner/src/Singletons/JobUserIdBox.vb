' Call proxy: the batch job window's user ID box.
Namespace Global.Singletons
    Friend NotInheritable Class JobUserIdBox
        Public Shared Function GetUserId(job As Object) As Object
            Return job.TextBoxID
        End Function
    End Class
End Namespace
