' The members of the SMS class that its code and the dashboard call: the instance the dashboard takes, the program
' settings the class reads ([Twilio] SID, AUTH, PHONE and URL in the Report Runner settings file), the recipient list,
' the log, and the client that sends to the server the URL setting names (the local SMS server of stubs/TwilioServer
' on this machine) instead of Twilio's own.
Imports System.Net.Http

Partial Public Class jnClassTwilio

    ''' <summary>A sender with the current settings.</summary>
    Friend Shared ReadOnly Property Instance As jnClassTwilio
        Get
            Return New jnClassTwilio()
        End Get
    End Property

    Private Class Common
        ''' <summary>A value of the program's settings file; "NOT_SET" where it has none.</summary>
        Friend Shared Function GetAppSetting(ByVal strSection As String, ByVal strKey As String) As String
            Dim strValue As String = ReportRunner.jnGetJNRRSetting(strSection, strKey)
            Return If(strValue Is Nothing OrElse strValue = "~", "NOT_SET", strValue)
        End Function

        ''' <summary>
        ''' The numbers kept for a recipient name, three entries each (number, name, address). No recipient list is kept
        ''' by the program, so the list stays empty and the name given is itself the number.
        ''' </summary>
        Friend Shared Sub LoadSQLDataIntoArray(ByVal strName As String, ByVal strField As String, ByVal alValues As ArrayList)
        End Sub

        Friend Shared Function CDS(ByVal oValue As Object) As String
            Return If(oValue Is Nothing OrElse IsDBNull(oValue), "", Convert.ToString(oValue))
        End Function
    End Class

    Private NotInheritable Class jnClass
        Friend NotInheritable Class Common
            Inherits jnClassTwilio.Common
        End Class
    End Class

    Private NotInheritable Class Log
        Friend Shared Sub Write(ByVal strLine As String)
            ReportRunner.jnJNRRLogFileUpdate(strLine)
        End Sub
    End Class

    ''' <summary>
    ''' Where the [Twilio] URL setting names a server (http://127.0.0.1:port), Twilio's client sends its requests there,
    ''' with the same path, account and message; without it the client keeps Twilio's own address.
    ''' </summary>
    Private Sub jnPointClientAtSetting()
        Dim strURL As String = Common.GetAppSetting("Twilio", "URL")
        If strURL = "NOT_SET" OrElse Trim(strURL) = "" Then Return
        Dim oHttp As New System.Net.Http.HttpClient(New jnServerRedirect(New Uri(strURL)))
        Twilio.TwilioClient.SetRestClient(New Twilio.Clients.TwilioRestClient(SID, AUTH, httpClient:=New Twilio.Http.SystemNetHttpClient(oHttp)))
    End Sub

    ''' <summary>Sends each request to the configured server instead of the host it names.</summary>
    Private NotInheritable Class jnServerRedirect
        Inherits DelegatingHandler

        Private ReadOnly m_oServer As Uri

        Friend Sub New(ByVal oServer As Uri)
            MyBase.New(New HttpClientHandler() With {.AllowAutoRedirect = False})
            m_oServer = oServer
        End Sub

        Protected Overrides Function SendAsync(ByVal oRequest As HttpRequestMessage, ByVal oCancel As Threading.CancellationToken) As Threading.Tasks.Task(Of HttpResponseMessage)
            oRequest.RequestUri = New Uri(m_oServer, oRequest.RequestUri.PathAndQuery)
            Return MyBase.SendAsync(oRequest, oCancel)
        End Function
    End Class

End Class
