Imports System.IO
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The helpers that the start (My/MyApplication.vb) calls: command-line values, the environment check,
''' the log file and the values of the JSON configuration.
''' </summary>
Public Module kkutil

    ''' <summary>
    ''' The value of a NAME=value part of the command line, up to the next space; "" where the name is
    ''' not there.
    ''' </summary>
    Public Function GetCommandLineValue(ByVal strCommandLine As String, ByVal strName As String) As String
        For Each strPart As String In strCommandLine.Split(" "c)
            If strPart.StartsWith(strName & "=", StringComparison.OrdinalIgnoreCase) Then
                Return strPart.Substring(strName.Length + 1)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The token classes need the .NET Framework 4.8 or later.
    ''' </summary>
    Public Function IsEnvironmentReady() As Boolean
        Return kkClassFrameworkVersionChecker.IsNet48OrLaterInstalled()
    End Function

    Public Function GetEnvironmentDescription() As String
        Return kkClassFrameworkVersionChecker.GetNetFrameworkVersion()
    End Function

    ''' <summary>
    ''' Adds a time-stamped line to the log file; without a log file name nothing is written.
    ''' </summary>
    Public Sub ConfigAddToLogFile(ByVal strLogFileName As String, ByVal strText As String)
        If String.IsNullOrEmpty(strLogFileName) Then Exit Sub
        File.AppendAllText(strLogFileName, String.Format("{0:yyyy-MM-dd HH:mm:ss}  {1}{2}", Now, strText, vbCrLf))
    End Sub

    ''' <summary>
    ''' A value of the JSON configuration text: strKey at the top level when strSection is blank, else
    ''' strKey inside the object strSection. strDefault where it is missing or the text is no JSON.
    ''' </summary>
    Public Function GetJsonValue(ByVal strJson As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Dim kkConfig As JObject
        Try
            kkConfig = JObject.Parse(strJson)
        Catch ex As JsonException
            Return strDefault
        End Try
        Dim kkValue As JToken = If(strSection = "", kkConfig(strKey), TryCast(kkConfig(strSection), JObject)?(strKey))
        If kkValue Is Nothing OrElse kkValue.Type = JTokenType.Null Then
            Return strDefault
        End If
        Return kkValue.ToString()
    End Function

End Module
