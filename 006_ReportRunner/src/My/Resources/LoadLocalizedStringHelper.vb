' The program's hidden strings read through My.Resources.LoadLocalizedStringHelper.Inst: the ids are those of
' Singletons.StringResources, and each id gives the same stable token, never the hidden text.
Namespace My.Resources
    Friend NotInheritable Class LoadLocalizedStringHelper
        Friend Shared ReadOnly Property Inst As New LoadLocalizedStringHelper
        Friend Function GetString(id As Integer) As String
            Return Global.Singletons.StringResources.GetString(id)
        End Function
    End Class
End Namespace
