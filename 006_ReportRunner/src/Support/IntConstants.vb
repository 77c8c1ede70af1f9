' Call proxy: Support.IntConstants is the lookup of the program's hidden numbers under another name (Singletons.IntConstants).
Namespace Global.Support
    Public NotInheritable Class IntConstants
        Public Shared Function GetFlag(ByVal id As Integer) As Integer
            Return Global.Singletons.IntConstants.GetFlag(id)
        End Function
    End Class
End Namespace
