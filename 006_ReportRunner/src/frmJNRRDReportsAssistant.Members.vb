' The members the documentor's reports assistant calls: the report settings it reads before each report
' (pStrRTR.ReadSetting: the user's settings store, section and key as named; nothing stored gives the default), their
' decoding (CStringEncrypt), the documentor's connection string (pStrSQL) and the program (app).
Partial Public Class frmJNRRDReportsAssistant

    Private NotInheritable Class pStrRTR
        Friend Shared Function ReadSetting(ByVal strSection As String, ByVal strKey As String, ByVal oDefault As Object) As Object
            Dim strValue As String = GetSetting(My.Application.Info.AssemblyName, strSection, strKey, "")
            Return If(strValue = "", oDefault, strValue)
        End Function
    End Class

    ''' <summary>A stored logon value in clear text: the settings encoding undone; "" when nothing was stored (the default).</summary>
    Private Shared Function CStringEncrypt(ByVal oValue As Object) As String
        If TypeOf oValue Is Byte Then Return ""
        Return DecryptString(CStr(oValue))
    End Function

    Private Shared ReadOnly Property pStrSQL As String
        Get
            Return My.Application.DecryptSettingsSimple(If(My.Settings.jnREPORTRUNNERCONNECTIONSTRING, ""))
        End Get
    End Property

    Private Shared ReadOnly Property app As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

End Class
