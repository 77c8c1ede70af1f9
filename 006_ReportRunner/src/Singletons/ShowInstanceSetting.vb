' Call proxy: the batch setting ShowInstanceButton (jnINICheckForShowInstanceButton).
Namespace Global.Singletons
    Friend NotInheritable Class ShowInstanceSetting
        Public Shared Function GetValue() As Boolean
            Return Global.Report_Runner.jnINICheckForShowInstanceButton()
        End Function
    End Class
End Namespace
