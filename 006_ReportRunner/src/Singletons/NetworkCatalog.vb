' Call proxy: forwards to Array.GetUpperBound.
Namespace Global.Singletons
    Friend NotInheritable Class NetworkCatalog
        Public Shared Function GetUpperBound(values As Array, dimension As Integer) As Integer
            Return values.GetUpperBound(dimension)
        End Function
    End Class
End Namespace
