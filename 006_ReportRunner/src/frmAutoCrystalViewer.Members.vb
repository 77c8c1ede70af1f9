' The members of the automatic report viewer window that jnCrystal.AutoViewSavedReport and its own code read: its
' viewer control and timer under their other names, and the report INI setting it reads on load.
Partial Class frmAutoCrystalViewer

    Friend ReadOnly Property CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
        Get
            Return CrystalReportViewer
        End Get
    End Property

    Friend ReadOnly Property Timer1 As System.Windows.Forms.Timer
        Get
            Return TimerAutoRefreshReport
        End Get
    End Property

    ''' <summary>The report settings kept with the program's settings (section "Report").</summary>
    Private NotInheritable Class modBase
        Friend Shared Function jnLoadReportINIIntegerSetting(ByVal strSetting As String) As Integer
            Dim intValue As Integer = 0
            Integer.TryParse(Interaction.GetSetting(Application.ProductName, "Report", strSetting, "0"), intValue)
            Return intValue
        End Function
    End Class

End Class
