' Call proxy: forwards to String.Format.
Namespace Global.Singletons
    ''' <summary>
    ''' FormatText and Execute behave the same and fill the {0}, {1} holes from args in order.
    ''' </summary>
    Public NotInheritable Class PlaceholderFormatter
        Public Shared Function FormatText(format As String, ParamArray args As Object()) As String
            ' Format("{0} of {1}", 2, 5) gives "2 of 5"; a hole numbered past the args throws
            ' FormatException.
            Return String.Format(format, args)
        End Function
        Public Shared Function Execute(format As String, ParamArray args As Object()) As String
            Return String.Format(format, args)
        End Function
    End Class
End Namespace
