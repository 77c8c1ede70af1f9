' My.Resources.General: the texts the code reads as My.Resources.General.X, kept in Resources.resx with the others.
Namespace My.Resources
    Friend NotInheritable Class General
        Friend Shared ReadOnly Property UnableSetReportLocation() As String
            Get
                Return Resources.ResourceManager.GetString("UnableSetReportLocation", Resources.Culture)
            End Get
        End Property
        Friend Shared ReadOnly Property ErrorTheReportWillNotWork() As String
            Get
                Return Resources.ResourceManager.GetString("ErrorTheReportWillNotWork", Resources.Culture)
            End Get
        End Property
    End Class
End Namespace
