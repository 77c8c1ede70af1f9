Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Public WithEvents BindingSourceGlobalScheduler As System.Windows.Forms.BindingSource

    ''' <summary>
    ''' Reads two entries from the "Settings" section stored under gstrAppName through the Visual
    ''' Basic registry settings functions.
    ''' </summary>
    Private Sub jnLoadExtendedSettings()
        ' A missing or empty entry turns the flag on; any other stored value leaves the field as
        ' it already was.
        If GetSetting(gstrAppName, "Settings", "RunSchedulerProcessWithHighestPrivileges", "") = "" Then
            bRunWithHighestPrivileges = True
        End If

        ' The current value is passed as the default, so a missing entry leaves the field as it
        ' already was. Decimal text is rounded, so "2.5" gives
        ' 2.
        intMaxExecutionTimeHours = GetSetting(gstrAppName, "Settings", "MaxExecutionTimeHours", CStr(intMaxExecutionTimeHours))
    End Sub

End Class
