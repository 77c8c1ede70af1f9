' Call proxy: forwards to Date.Add.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0032
        Public Shared Function Add(value As Date, span As TimeSpan) As Date
            Return value.Add(span)
        End Function
    End Class
End Namespace
