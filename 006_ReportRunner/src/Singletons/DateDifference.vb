' Call proxy: forwards to Date.Subtract.
Namespace Global.Singletons
    Friend NotInheritable Class DateDifference
        Public Shared Function Between(last As Date, first As Date) As TimeSpan
            Return last.Subtract(first)
        End Function
    End Class
End Namespace
