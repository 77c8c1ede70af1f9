''' <summary>
''' The plain helpers that frmDebugTokens.TokenRenewal.vb calls: the log line, message texts, the OK message and the
''' disposal of a finished object.
''' </summary>
Public Module AppBasic

    ''' <summary>
    ''' The log file of the utility (kkutil.ConfigAddToLogFile): a time-stamped line; no file name, no line.
    ''' </summary>
    Public Sub LogFile(ByVal strLogFileName As String, ByVal strText As String)
        kkutil.ConfigAddToLogFile(strLogFileName, strText)
    End Sub

    ''' <summary>
    ''' The text followed by the value, for example "code = CannotRenewToken".
    ''' </summary>
    Public Function AddWord(ByVal strText As String, ByVal objWord As Object) As String
        Return String.Concat(strText, objWord)
    End Function

    Public Function Show_Message_Needs_OK(ByVal strMessage As String) As DialogResult
        Return MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Function

    Public Sub DisposeOfThisObject(ByVal objThis As Object)
        If TypeOf objThis Is IDisposable Then CType(objThis, IDisposable).Dispose()
    End Sub

End Module
