' The small "please wait" windows the monitoring screens show under their own names (frmMireNiaAdminGlobalMonitoring,
' frmMireNiaAdminGMDashboard): the program's busy window, frmWait, with its message label under the name each uses.
Public Class jnSplashScreen
    Inherits frmWait

    Friend ReadOnly Property JnLabelSplashMessage As Label
        Get
            Return LabelMessage
        End Get
    End Property
End Class

Public Class frmSmallSplashScreen
    Inherits frmWait

    Friend ReadOnly Property LabelXMessage As Label
        Get
            Return LabelMessage
        End Get
    End Property
End Class
