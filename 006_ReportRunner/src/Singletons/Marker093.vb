' Call proxy: gives the common application data folder (Environment.SpecialFolder.CommonApplicationData).
Namespace Global.Singletons
    Public NotInheritable Class Marker093
        Public Shared Function Invoke() As Environment.SpecialFolder
            Return Environment.SpecialFolder.CommonApplicationData
        End Function
    End Class
End Namespace
