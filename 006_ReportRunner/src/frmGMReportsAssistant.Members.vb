' The members the monitoring reports assistant calls: the preset dates follow the checked scope
' (AdjustDateRadioButtonLogic, ButtonStartOver_Click), the parameter list is emptied for the next report, and the
' report database logon is read from the registry (HKCU\<K.RegistryMasterKey>\CRDB).
Partial Public Class frmGMReportsAssistant

    ''' <summary>Fills the from/to boxes from the checked scope.</summary>
    Private Shared Sub AdjustDateRadioButtonLogic(ByVal oForm As frmGMReportsAssistant)
        oForm.CheckDateRadioButtons()
    End Sub

    ''' <summary>Starts over with today's range.</summary>
    Private Sub ButtonStartOver_Click()
        RadioButtonToday.Checked = True
        CheckDateRadioButtons()
    End Sub

    Private Shared Sub InitializeParameterArray(ByVal oParameters As ArrayList)
        oParameters.Clear()
    End Sub

    Private NotInheritable Class K
        Friend Shared ReadOnly Property RegistryMasterKey As String
            Get
                Return "Software\" & My.Application.Info.AssemblyName
            End Get
        End Property
    End Class

    ''' <summary>A value under HKCU\strMasterKey\strSection ("" when there is none), decoded with the key.</summary>
    Private Shared Function ReadKey(ByVal strMasterKey As String, ByVal strSection As String, ByVal strName As String, ByVal strEncryptionKey As String) As String
        Return DecryptString(If(jnRegistry.jnGetRegistryCurrentUserKeyValue(strMasterKey & "\" & strSection, strName), ""), strEncryptionKey)
    End Function

    ''' <summary>The registry values are kept in the program's settings encoding without a key of their own.</summary>
    Private Shared Function ReadKeyEncryptionKey() As String
        Return ""
    End Function

End Class
