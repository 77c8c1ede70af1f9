' Stand-in for the Chilkat library: Global (the bundle unlock) and the error-text helper that every class
' of this stand-in uses. It has no licence of its own: any unlock code is taken, as the library's trial
' takes it, and the status says trial.
Imports System.Text

Namespace Chilkat

    Public Class [Global]
        Private ReadOnly _log As New LastError()
        Private _unlockStatus As Integer = 0

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        ' 0 = not unlocked yet, 1 = trial.
        Public ReadOnly Property UnlockStatus As Integer
            Get
                Return _unlockStatus
            End Get
        End Property

        Public Function UnlockBundle(ByVal unlockCode As String) As Boolean
            _log.Begin("UnlockBundle")
            _unlockStatus = 1
            _log.Add("Unlocked in trial mode; this stand-in holds no licence of its own.")
            Return True
        End Function
    End Class

    ''' <summary>The text behind each class's LastErrorText: the method called, what it did, and the real error.</summary>
    Friend Class LastError
        Private ReadOnly _sb As New System.Text.StringBuilder()

        Public ReadOnly Property Text As String
            Get
                Return _sb.ToString()
            End Get
        End Property

        Public Sub Begin(ByVal method As String)
            _sb.Clear()
            _sb.AppendLine(method & ":")
        End Sub

        Public Sub Add(ByVal line As String)
            _sb.AppendLine("  " & line)
        End Sub

        ''' <summary>Writes the exception (with its inner exceptions) and returns False for the caller's Return.</summary>
        Public Function Fail(ByVal ex As Exception) As Boolean
            Dim e As Exception = ex
            Do While e IsNot Nothing
                _sb.AppendLine("  " & e.GetType().Name & ": " & e.Message)
                e = e.InnerException
            Loop
            _sb.AppendLine("  Failed.")
            Return False
        End Function

        Public Function Fail(ByVal message As String) As Boolean
            _sb.AppendLine("  " & message)
            _sb.AppendLine("  Failed.")
            Return False
        End Function
    End Class

    Friend Module TextFiles
        ''' <summary>Writes text in the named charset, with or without its byte-order mark.</summary>
        Public Sub WriteText(ByVal path As String, ByVal text As String, ByVal charset As String, ByVal includePreamble As Boolean)
            Dim enc As Encoding = GetCharset(charset)
            Dim body As Byte() = enc.GetBytes(If(text, ""))
            Using fs As New System.IO.FileStream(path, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                If includePreamble Then
                    Dim bom As Byte() = enc.GetPreamble()
                    fs.Write(bom, 0, bom.Length)
                End If
                fs.Write(body, 0, body.Length)
            End Using
        End Sub

        Public Function GetCharset(ByVal charset As String) As Encoding
            If String.IsNullOrEmpty(charset) Then Return New UTF8Encoding(False)
            Dim enc As Encoding = Encoding.GetEncoding(charset)
            If TypeOf enc Is UTF8Encoding Then Return New UTF8Encoding(True)
            Return enc
        End Function
    End Module

End Namespace
