' The lookups through which the window reads its hidden strings, numbers and flags. Their tables are not in the
' repository, and none is decoded here: a string lookup gives a stable token made from its id ("s10795"), a number
' or flag lookup gives 0. The same id always gives the same value.
Namespace Global.Singletons

    Friend NotInheritable Class StringConstantResolver
        Friend Shared Function GetString(ByVal id As Integer) As String
            Return "s" & id.ToString()
        End Function
    End Class

    Friend NotInheritable Class IntConstantResolver
        Friend Shared Function GetInt(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

    Friend NotInheritable Class ApplicationFlagReader
        Friend Shared Function GetInt(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

End Namespace

Friend Module jnResources
    ''' <summary>A string of the program's resources, looked up by its number: the token of that number.</summary>
    Friend Function jnResLoadString(ByVal id As Integer) As String
        Return "s" & id.ToString()
    End Function
End Module
