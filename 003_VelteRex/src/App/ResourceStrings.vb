' The lookups that jnClassSharepoint2018 hides its texts and numbers behind (ResourceStrings, ConstantLookup), and the
' two other names it calls in the same namespace. The tables are not in the repo and are not rebuilt: a text is the
' stable token of its id ("s895"), a number its type's default.
Namespace Global.App

    Friend NotInheritable Class ResourceStrings
        Friend Shared Function LoadString(ByVal id As Integer) As String
            Return "s" & id.ToString()
        End Function
    End Class

    Friend NotInheritable Class ConstantLookup
        Friend Shared Function IsSupported(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class

    ' A text split at a separator into a list (jnFunctions.jnSplitStringToArrayListPassed).
    Friend NotInheritable Class ListLoader
        Friend Shared Sub Load(ByVal strText As String, ByVal strSeparator As String, ByVal aList As ArrayList)
            Global.VelteRex.jnFunctions.jnSplitStringToArrayListPassed(strText, strSeparator, aList)
        End Sub
    End Class

    ' The start's settings: My.Application, whose bShowForm is False when the program started without arguments.
    Friend NotInheritable Class ArgumentsProvider
        Friend Shared Function GetInstance() As Global.VelteRex.My.MyApplication
            Return Global.VelteRex.My.MyProject.Application
        End Function
    End Class

End Namespace
