' Lookup of the program's hidden numbers and flags under their other name; the ids are those of
' Singletons.IntConstants, so each id gives the same value (the type's default) from both.
Namespace ComponentRegistry
    Public NotInheritable Class SettingsReader
        Public Shared Function GetFlag(id As Integer) As Integer
            Return Global.Singletons.IntConstants.GetFlag(id)
        End Function
        Public Shared Function GetIntFactor(id As Integer) As Integer
            Return Global.Singletons.IntConstants.GetIntFactor(id)
        End Function
        Public Shared Function GetFloat(id As Integer) As Single
            Return Global.Singletons.IntConstants.GetFloat(id)
        End Function
    End Class
End Namespace
