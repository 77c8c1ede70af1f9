Friend Module jnTaskScheduler
	Public Function GetSpecialFolderStartMenu() As String
		' GetFolderPath throws ArgumentException unless the flag is a defined SpecialFolder.
		GetSpecialFolderStartMenu = Environment.GetFolderPath(CType(Singletons.IntConstants.GetFlag(170676), Environment.SpecialFolder))
	End Function
	
	Public Sub OpenTaskScheduler()
	End Sub
End Module
