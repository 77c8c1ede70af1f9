' Call proxy: the icon of the job window when it edits a job (the program's icon).
Namespace Global.Singletons
    Friend NotInheritable Class ButtonIdSource
        Public Shared Function Invoke() As Icon
            Return Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        End Function
    End Class
End Namespace
