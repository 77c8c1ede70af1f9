' Call proxy: writes a value of the program's registry settings (jnCrystal.jnRegistrySetReg).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1349
        Public Shared Sub Invoke(section As String, key As String, value As String)
            Global.Report_Runner.jnCrystal.jnRegistrySetReg(section, key, value)
        End Sub
    End Class
End Namespace
