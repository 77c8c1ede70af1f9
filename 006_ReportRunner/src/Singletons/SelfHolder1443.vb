' Call proxy: forwards to the project's sound player, jnMedia.jnPlayWAV.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder1443
        Public Shared Sub PlaySound(fileName As String)
            Global.Report_Runner.jnMedia.jnPlayWAV(fileName)
        End Sub
        Public Shared Sub DoThePlay(fileName As String)
            Global.Report_Runner.jnMedia.jnPlayWAV(fileName)
        End Sub
        Public Shared Sub Play(fileName As String)
            Global.Report_Runner.jnMedia.jnPlayWAV(fileName)
        End Sub
    End Class
End Namespace
