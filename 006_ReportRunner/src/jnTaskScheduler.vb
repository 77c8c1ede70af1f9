''' <summary>
''' Resolves a special folder's path from a looked-up flag value, and opens Windows Task Scheduler
''' through Control Panel, reporting any launch failure.
''' </summary>
Friend Module jnTaskScheduler
	Public Function GetSpecialFolderStartMenu() As String
		GetSpecialFolderStartMenu = Environment.GetFolderPath(CType(Singletons.IntConstants.GetFlag(170676), Environment.SpecialFolder))
	End Function
	
	Public Sub OpenTaskScheduler()
		' The Windows Task Scheduler's window.
		Try
			Process.Start("control", "schedtasks")
		Catch ex As Exception
			' The error is shown instead of rethrown, so callers carry on normally.
			ShowError("The Windows Task Scheduler could not be opened: " & ex.Message)
		End Try
	End Sub
End Module
