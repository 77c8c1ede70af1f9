' Call proxy: forwards to AssemblyInfo.Version.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1202
        Public Shared Function GetValue(info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) As Version
            Return info.Version
        End Function
        Public Shared Function Invoke(info As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo) As Version
            Return info.Version
        End Function
    End Class
End Namespace
