' Moves files between the local disk and Amazon S3 buckets through the Chilkat REST component,
' showing each stage in a message box. The three entry wrappers set the shared credential, region
' and bucket fields and then hand off to Amazon_UploadFile or Amazon_DownloadFile, which read
' those fields, so the fields must be set before either worker is called directly. Each worker
' unlocks the Chilkat bundle, opens a TLS connection on port 443, attaches AWS signing, sends one
' request and reports the outcome as a Boolean. A failed step returns False straight away. Uploads
' use a host name that includes the region, while downloads use the bucket host without one.
Imports System.IO
Public Class jnClassAmazonS3

#Region "   Properties"
    ''' <summary>
    ''' Shared state read by both workers; every wrapper overwrites all four values, so a direct
    ''' worker call sees whatever the last wrapper set.
    ''' </summary>
    Friend AmazonAccessKey As String = ""
    Friend AmazonSecretKey As String = ""
    Friend AmazonRegion As String = ""
    Friend AmazonBucket As String = ""
#End Region

#Region "   Public Calls"
    ''' <summary>
    ''' Points the fields at the news bucket, then fetches "/folder/file" into the given local path;
    ''' the result is exactly what Amazon_DownloadFile returns.
    ''' </summary>
    Friend Function rrNewsDownload(ByVal strFileNameToDownloadFrom As String, ByVal strFolderNameToDownloadFrom As String, ByVal strLocalFileNameToSaveTo As String) As Boolean

        AmazonAccessKey = "YOUR_AWS_ACCESS_KEY"
        AmazonSecretKey = "YOUR_AWS_SECRET_KEY"
        AmazonRegion = "us-east-1"
        AmazonBucket = "example-news-bucket"

        clsMsgBox.Show("Download/" & strFileNameToDownloadFrom)
        clsMsgBox.Show("Download/" & strLocalFileNameToSaveTo)

        Return Amazon_DownloadFile(strFileNameToDownloadFrom, strFolderNameToDownloadFrom, strLocalFileNameToSaveTo)

    End Function

    ''' <summary>
    ''' Points the fields at the PDF bucket and uploads with the folder check on. The authorization
    ''' file name is empty, so the HEAD request targets the folder object itself, e.g. "/reports/".
    ''' </summary>
    Friend Function PDFBoard_UploadFile(ByVal strFileName As String,
                                        ByVal strFolderName As String) As Boolean

        AmazonAccessKey = "YOUR_AWS_ACCESS_KEY"
        AmazonSecretKey = "YOUR_AWS_SECRET_KEY"
        AmazonRegion = "us-east-1"
        AmazonBucket = "example-pdf-bucket"

        clsMsgBox.Show("Upload/" & strFileName)
        clsMsgBox.Show("Upload/" & strFolderName)

        Return Amazon_UploadFile(strFileName, strFolderName, True, "")

    End Function

    ''' <summary>
    ''' Same flow as the PDF upload, aimed at the backup bucket.
    ''' </summary>
    Friend Function rrReportRunnerCustomerBackup_UploadFile(ByVal strFileName As String,
                                        ByVal strFolderName As String) As Boolean

        AmazonAccessKey = "YOUR_AWS_ACCESS_KEY"
        AmazonSecretKey = "YOUR_AWS_SECRET_KEY"
        AmazonRegion = "us-east-1"
        AmazonBucket = "example-backup-bucket"

        clsMsgBox.Show("Upload/" & strFileName)
        clsMsgBox.Show("Upload/" & strFolderName)

        Return Amazon_UploadFile(strFileName, strFolderName, True, "")

    End Function

    ''' <summary>
    ''' Returns True only when the optional folder check and the PUT both get HTTP 200.
    ''' strAuthorizationFileName is appended after the folder's slash in the HEAD path and is not
    ''' used by the PUT.
    ''' </summary>
    Friend Function Amazon_UploadFile(ByVal strFileName As String, ByVal strFolderName As String, ByVal bVerifyFolderExists As Boolean, ByVal strAuthorizationFileName As String) As Boolean

        Dim success As Boolean = True
        clsMsgBox.Show("Starting Amazon upload...")

        '  Any string automatically begins a fully functional 30-day trial.
        Dim glob As New Chilkat.Global()
        ' Every later Chilkat object depends on this unlock, so a failure here ends the upload
        ' before any network work starts.
        success = glob.UnlockBundle(pub.gChilkatUnlockCode)
        If (success <> True) Then
            clsMsgBox.Show("Error - Bundle")
            Return False
        End If

        Dim status As Integer = glob.UnlockStatus
        ' A status of 2 only shows a message; the upload goes on regardless.
        If (status = 2) Then
            clsMsgBox.Show("Error - Status")
        End If

        Dim rest As New Chilkat.Rest()

        '  Connect using TLS.
        Dim bAutoReconnect As Boolean = True
        Dim connection As Integer
        Dim port As Integer = 443
        Dim bTls As Boolean = True
        clsMsgBox.Show("connection")
        ' The first connection goes to the regional endpoint, e.g. region "us-east-1" gives
        ' "s3.us-east-1.amazonaws.com".
        success = rest.Connect("s3." & AmazonRegion & ".amazonaws.com", port, bTls, bAutoReconnect)
        If (success <> True) Then
            clsMsgBox.Show("Error - Connect")
            Return False
        End If
        clsMsgBox.Show("Connected")

        '  Provide S3 (aws4-hmac-sha256) authentication credentials.
        Dim authenticator As New Chilkat.AuthAws
        authenticator.AccessKey = AmazonAccessKey
        authenticator.SecretKey = AmazonSecretKey
        authenticator.ServiceName = "s3"
        authenticator.Region = AmazonRegion
        success = rest.SetAuthAws(authenticator)
        If (success <> True) Then
            clsMsgBox.Show("Error - auth")
            Return False
        End If

        '  -------------------------------------------------------------------
        '  The bucket name becomes part of the domain name.
        Dim domain As String = AmazonBucket & ".s3." & AmazonRegion & ".amazonaws.com"

        ' Later requests go to the bucket-prefixed host, e.g.
        ' "example-pdf-bucket.s3.us-east-1.amazonaws.com". Because of this, request paths start at
        ' the folder and never repeat the bucket name.
        rest.Rebase(domain)

        '  -------------------------------------------------------------------
        '  Does the folder (object) exist?  (The folder is just an object that ends with "/")
        '  The following request will only return the response header, and no response body.

        If bVerifyFolderExists = True Then

            clsMsgBox.Show("111")

            ' When strAuthorizationFileName is empty the path ends in "/", which is how S3 names a
            ' folder object.
            success = rest.SendReqNoBody("HEAD", "/" & strFolderName & "/" & strAuthorizationFileName)
            If (success = False) Then
                clsMsgBox.Show("Error Sending Request Tiny")
                Debug.WriteLine(rest.LastErrorText)
                Return False
            End If

            '  A 200 response status indicates the folder exists.
            '  Any other status is treated as an error.
            connection = rest.ReadResponseHeader()
            ' ReadResponseHeader gives a negative value when no header could be read; otherwise it
            ' gives the HTTP status.
            If connection < 0 Then
                clsMsgBox.Show("Failed with response status: " & connection.ToString() & ".")
                Debug.WriteLine(rest.LastErrorText)
                Return False
            End If
            Debug.WriteLine("Response Status Code = " & CStr(connection))
            If (connection <> 200) Then
                clsMsgBox.Show("Folder does not exist.")
                Debug.WriteLine(rest.ResponseHeader)
                Debug.WriteLine("Folder check failed.")
                Return False
            End If
            clsMsgBox.Show("Folder exists.")

        End If

        '  -------------------------------------------------------------------
        '  Sends the HTTP PUT to upload an object.

        clsMsgBox.Show("Starting upload: " & strFileName)

        '  Load the file contents into memory.
        Dim myBinData As Chilkat.BinData
        myBinData = New Chilkat.BinData()

        ' The whole file is held in memory before sending, so very large files cost their full
        ' size in RAM.
        success = myBinData.LoadFile(strFileName)
        If (success <> True) Then
            clsMsgBox.Show("Error loading file " & strFileName & ".")
            Return False
        End If

        '  Provide the Content-Type.
        Dim strExtension As String = Path.GetExtension(strFileName)
        ' The match is case-sensitive, so ".PDF" or any other extension is sent with no
        ' content-type header.
        If strExtension = ".pdf" Then
            rest.AddHeader("content-type", "application/pdf")
        ElseIf strExtension = ".zip" Then
            rest.AddHeader("content-type", "application/zip")
        End If

        clsMsgBox.Show("Uploading file: " & strFileName)
        Dim sbResponseBody As New Chilkat.StringBuilder
        ' The object key uses only the file's own name, e.g. "C:\out\r1.pdf" into folder "reports"
        ' becomes "/reports/r1.pdf".
        success = rest.FullRequestBd("PUT", "/" & strFolderName & "/" & Path.GetFileName(strFileName), myBinData, sbResponseBody)
        If (success <> True) Then
            clsMsgBox.Show("Error sending PUT request: " & strFileName & " - upload failed.")
            Return False
        End If

        '  A 200 response status indicates success.
        connection = rest.ResponseStatusCode
        If (connection <> 200) Then
            clsMsgBox.Show("Error sending PUT request: " & strFileName & vbCrLf & connection.ToString() & ".")
            Return False
        Else
            clsMsgBox.Show("Uploading file: " & strFileName & " - done.")
        End If
        Return True

    End Function

    ''' <summary>
    ''' Connects straight to the bucket host without a region and signs with signature version 2.
    ''' The canonicalized resource must name the bucket and the same key as the GET path, or the
    ''' signature will not match.
    ''' </summary>
    Friend Function Amazon_DownloadFile(ByVal strFileNameToDownloadFrom As String, ByVal strFolderNameToDownloadFrom As String, ByVal strLocalFileNameToSaveTo As String) As Boolean

        Dim success As Boolean = True
        clsMsgBox.Show("starting download...")

        '  Any string automatically begins a fully functional 30-day trial.
        Dim glob As New Chilkat.Global()
        success = glob.UnlockBundle(pub.gChilkatUnlockCode)
        If (success <> True) Then
            clsMsgBox.Show("Error - Bundle")
            Return False
        End If

        Dim status As Integer = glob.UnlockStatus
        If (status = 2) Then
            clsMsgBox.Show("Error - Status")
        End If

        Dim rest As New Chilkat.Rest()

        '  Connect using TLS.
        Dim bAutoReconnect As Boolean = True
        Dim port As Integer = 443
        Dim bTls As Boolean = True
        clsMsgBox.Show("Connecting to the bucket...")
        success = rest.Connect(AmazonBucket & ".s3.amazonaws.com", port, bTls, bAutoReconnect)
        If (success <> True) Then
            clsMsgBox.Show("Error - Connect")
            Return False
        End If
        clsMsgBox.Show("Connected to the bucket.")

        '  Provide S3 authentication credentials.
        Dim auth As Chilkat.AuthAws
        auth = New Chilkat.AuthAws

        auth.AccessKey = AmazonAccessKey
        auth.SecretKey = AmazonSecretKey
        auth.ServiceName = "s3"
        auth.Region = AmazonRegion
        auth.SignatureVersion = 2
        With auth
            ' e.g. bucket "example-news-bucket", folder "daily" and file "a.txt" give
            ' "/example-news-bucket/daily/a.txt", while the GET path is "/daily/a.txt".
            .CanonicalizedResourceV2 = "/" & AmazonBucket & "/" & strFolderNameToDownloadFrom & "/" & strFileNameToDownloadFrom
        End With

        success = rest.SetAuthAws(auth)
        If (success <> True) Then
            clsMsgBox.Show("Error - Auth")
            Return False
        End If

        clsMsgBox.Show("Sending request...")
        success = rest.SendReqNoBody("GET", "/" & strFolderNameToDownloadFrom & "/" & strFileNameToDownloadFrom)
        If (success <> True) Then
            clsMsgBox.Show("Error retrieving file: " & rest.LastErrorText)
            Debug.WriteLine(rest.LastErrorText)
            Return False
        End If

        '  Did we get a success response?
        Dim statusCode As Integer
        ' A negative value means no response header was read, so there is no status to check.
        statusCode = rest.ReadResponseHeader()
        If statusCode < 0 Then
            clsMsgBox.Show("Failed with response status: " & statusCode.ToString() & " Error: " & rest.LastErrorText)
            Return False
        End If

        Debug.WriteLine("Response Status Code = " & CStr(statusCode))
        If statusCode = 200 Then
            '  Save to a file:
            Dim myStream As Chilkat.Stream
            myStream = New Chilkat.Stream

            myStream.SinkFile = strLocalFileNameToSaveTo
            ' The body streams straight into the file named by SinkFile, and success reflects
            ' whether that read finished.
            success = rest.ReadRespBodyStream(myStream, True)
            If (success = True) Then
                '  OK!. File Saved
                clsMsgBox.Show("OK!. File Saved")
            Else
                clsMsgBox.Show("Error Download")
            End If
        Else
            clsMsgBox.Show("Download failed.")
            success = False
            ' Reads the unread error body and throws it away; the method still returns False.
            rest.ReadRespBodyString()
        End If

        ' False for any non-200 status; for 200 it is the stream result, so a failed save also
        ' returns False.
        Return success

    End Function

#End Region

End Class
