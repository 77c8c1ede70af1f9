' Lookup of the program's hidden strings. Their table is not in the repository and is not rebuilt: an id gives a
' stable token made from that id ("s" and the id), never the hidden text; the same id always gives the same token.
Namespace Global.Singletons
    Public NotInheritable Class StringResources
        Public Shared Function GetString(id As Integer) As String
            Return "s" & id.ToString(Globalization.CultureInfo.InvariantCulture)
        End Function
    End Class
End Namespace
