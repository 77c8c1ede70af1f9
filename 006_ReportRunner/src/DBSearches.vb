' The search ids of the layouts jnR holds: the burst parameters of the job window.
Friend NotInheritable Class DBSearches
    Friend Const iBurstSearchID As Integer = 0
End Class
