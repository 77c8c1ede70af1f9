' Enables the ignore-child-config checkbox only for global schedule mail processing on an unlocked
' form.
Partial Public Class frmEventsListMail
	Inherits DevComponents.DotNetBar.Office2007Form

	Private Sub jnSetRadioButtons()
		If (chkGlobal.Checked = True And (rbScheduleAndEventMailProcessing.Checked Or rbScheduleMailProcessing.Checked)) Then
			chkIgnoreChildConfig.Enabled = Not IsLocked
		Else
			chkIgnoreChildConfig.Enabled = False
		End If
	End Sub
End Class
