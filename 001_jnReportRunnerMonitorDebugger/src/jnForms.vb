Imports System.Runtime.InteropServices

Namespace jnEventDefinitions
    ''' <summary>The kinds of message that one program of the suite sends to another's window.</summary>
    Friend Enum jnApplicationSendMessages
        jnInform = 1
    End Enum
End Namespace

''' <summary>Sends text to the window of another program of the suite, as a WM_COPYDATA message (user32).</summary>
Friend NotInheritable Class jnForms

    Private Const WM_COPYDATA As Integer = &H4A

    Private Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As IntPtr
    End Structure

    Private Declare Unicode Function FindWindow Lib "user32" Alias "FindWindowW" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Unicode Function SendMessage Lib "user32" Alias "SendMessageW" (ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr

    ''' <summary>Sends strText to the window titled strWindowName. False when there is no such window.</summary>
    Friend Shared Function SendStringFromProcessToProcess(ByVal frmFrom As Form, ByVal strWindowName As String, ByVal strText As String, ByVal eKind As jnEventDefinitions.jnApplicationSendMessages) As Boolean
        Dim hWnd As IntPtr = FindWindow(Nothing, strWindowName)
        If hWnd = IntPtr.Zero Then Return False
        Dim pText As IntPtr = Marshal.StringToHGlobalUni(strText)
        Try
            Dim tData As New COPYDATASTRUCT With {.dwData = New IntPtr(eKind), .cbData = (strText.Length + 1) * 2, .lpData = pText}
            SendMessage(hWnd, WM_COPYDATA, frmFrom.Handle, tData)
        Finally
            Marshal.FreeHGlobal(pText)
        End Try
        Return True
    End Function

End Class

''' <summary>The please-wait window, while one is shown.</summary>
Friend Module jnPleaseWait
    Friend jnPleaseWaitForm As Form
    Friend PleaseWaitVisible As Boolean
End Module
