' Lookup of the program's hidden numbers and flags. Their table is not in the repository and is not rebuilt: every
' id gives the default of the type asked for (0), so the same id always gives the same value.
Namespace Global.Singletons
    Public NotInheritable Class IntConstants
        Public Shared Function GetFlag(id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetIntFactor(id As Integer) As Integer
            Return 0
        End Function
        Public Shared Function GetFloat(id As Integer) As Single
            Return 0
        End Function
    End Class
End Namespace
