' Sends SMS text messages through the Twilio REST API, using credentials and a sender number that
' the constructor may take from application settings. Callers set _SMSToPhone and _SMSMessage,
' then call SendSMSMessage, which expands the recipient value into a list and passes each number
' to jnSendTwilioSMS. Failures are logged, returned as False and described in LastErrorMessage.
Imports Twilio
Imports Twilio.Rest.Api.V2010.Account

Public Class jnClassTwilio
    Private _SID As String = "YOUR_TWILIO_ACCOUNT_SID"
    Private Property SID As String
        Get
            Return _SID
        End Get
        Set(value As String)
            _SID = value
        End Set
    End Property

    Private _AUTH As String = "YOUR_TWILIO_AUTH_TOKEN"
    Private Property AUTH As String
        Get
            Return _AUTH
        End Get
        Set(value As String)
            _AUTH = value
        End Set
    End Property


    Private _PHONE As String = "+15550100100"
    Private Property PHONE As String
        Get
            Return _PHONE
        End Get
        Set(value As String)
            _PHONE = value
        End Set
    End Property


    Public _SMSToPhone As String = ""
    Public _SMSMessage As String = ""
    Public LastErrorMessage As String = ""

    ''' <summary>
    ''' A setting replaces the field's initial value only when it is neither "NOT_SET" nor blank
    ''' after trimming.
    ''' </summary>
    Friend Sub New()

        Dim strSID As String = jnClass.Common.GetAppSetting("Twilio", "SID")
        If strSID = "NOT_SET" Then
            strSID = ""
        End If

        Dim strAUTH As String = jnClass.Common.GetAppSetting("Twilio", "AUTH")
        If strAUTH = "NOT_SET" Then
            strAUTH = ""
        End If

        Dim strPHONE As String = jnClass.Common.GetAppSetting("Twilio", "PHONE")
        If strPHONE = "NOT_SET" Then
            strPHONE = ""
        End If

        If Trim(strSID) <> "" Then
            _SID = strSID
        End If

        If Trim(strAUTH) <> "" Then
            _AUTH = strAUTH
        End If

        If Trim(strPHONE) <> "" Then
            _PHONE = strPHONE
        End If

    End Sub

    Friend Function SendSMSMessage() As Boolean

        SendSMSMessage = True

        LastErrorMessage = ""

        Try

            Dim SMSPhone As String = ""

            Dim CCList As New ArrayList
            CCList.Clear()

            ' _SMSToPhone is the source for the Phone values loaded into CCList.
            jnClass.Common.LoadSQLDataIntoArray(_SMSToPhone, "Phone", CCList)

            ' When nothing is loaded, the raw _SMSToPhone value becomes the only recipient.
            If CCList.Count = 0 Then
                Dim Found As Integer = CCList.Add(_SMSToPhone)
            End If

            ' Only indices 0, 3, 6 and so on are read: a six-entry list sends to entries 0 and 3,
            ' and the one-entry fallback sends to entry 0.
            For x = 0 To CCList.Count - 1 Step 3
                SMSPhone = Common.CDS(CCList.Item(x))

                If Trim(SMSPhone) <> "" Then

                    Log.Write("Sending SMS Message:  >> " & SMSPhone)

                    ' The first failed send stops the loop, so later numbers are not tried. Blank
                    ' entries are skipped, so a list of only blanks returns True with nothing
                    ' sent.
                    If Not jnSendTwilioSMS(SMSPhone, _SMSMessage) Then   ' SMS Send Failed
                        SendSMSMessage = False    ' Send as Failed
                        Exit For
                    End If

                End If
            Next
            CCList = Nothing


        Catch ex As Exception
            SendSMSMessage = False
            Log.Write("[ERROR][SEND SMS]: " & ex.Message)
            LastErrorMessage = ("[ERROR][SEND SMS]: " & ex.Message)
        End Try
    End Function


    Private Function jnSendTwilioSMS(strPhone As String, strMessage As String) As Boolean

        jnSendTwilioSMS = True
        Try
            ' The client is initialized with the stored credentials before each message.
            Twilio.TwilioClient.Init(SID, AUTH)
            jnPointClientAtSetting()

            Dim CC As Twilio.Types.PhoneNumber = New Twilio.Types.PhoneNumber(strPhone)
            Dim FC As Twilio.Types.PhoneNumber = New Twilio.Types.PhoneNumber(PHONE)

            Dim Message = MessageResource.Create(
                 to:=CC,
               from:=FC, body:=strMessage)

            Log.Write("SMS Response:  " & Message.Status.ToString)
            Log.Write("Twilio SMS Message Sent Successfully")
        Catch ex As Exception
            Log.Write("[ERROR][SEND SMS]: " & ex.Message)
            LastErrorMessage = "[ERROR][SEND SMS]: " & ex.Message
            ' The error is caught here, so SendSMSMessage sees only False, and LastErrorMessage
            ' carries the detail.
            jnSendTwilioSMS = False

        End Try

    End Function


End Class
