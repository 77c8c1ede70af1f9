' Call proxy: Current() is My.Application, whose fields are the program's globals.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1208
        Public Shared Function Current() As Report_Runner.My.MyApplication
            Return Report_Runner.My.Application
        End Function
    End Class
End Namespace
