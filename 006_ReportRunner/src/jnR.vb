' The layouts the burst window reads its rows and settings from, by search id: the job window whose burst
' parameters it shows (frmJob holds the burst view, its binding and the burst settings file).
Friend NotInheritable Class jnR
    Friend Shared Function myLayout(ByVal intSearchID As Integer) As frmJob
        Return My.Forms.frmJob
    End Function
End Class
