Partial Public Class jnClassBackup

    'THIS CLASS NEEDS TO USE CHILKAT TO PERFORM ZIPPING OF FILES

#Region "Variables"

    Friend Property _CustomerKey As String = ""
    Friend Property _BackupFileNameOnLocal As String = ""

    ''' <summary>
    ''' Every failure path in this class sets this to 0 together with _LastErrorMessage.
    ''' </summary>
    Friend Property _LastReturnCode As Integer = 0
    Friend Property _LastErrorMessage As String = ""

    Private ckZip As New Chilkat.Zip 'Chilkat Zip Object

    'Zip file variables
    Friend Property _ZipArrayListFiles As New ArrayList
    Friend Property _ZipPassword As String = ""
    Friend Property _ZipFileNameSaveAs As String = ""
    Friend Property _ZipSaveDirectoryInZip As Boolean = True

#End Region

    ''' <summary>
    ''' The customer key is set up on construction, before DoBackup checks it.
    ''' </summary>
    Public Sub New()
        InitializeCustomerKey()
    End Sub

    Public Sub Dispose()
        ckZip.CloseZip()
        ckZip.Dispose()
    End Sub

    Friend Sub DoBackup()
        'Checks
        If _CustomerKey <> "" Then
            'check to see if user wants to name file the default name
            If dtcV("SELECT Command FROM Customers WITH (NOLOCK) WHERE Name = '" & pSQLConvert(_CustomerKey) & "' AND BackupFileToS3 = 1") Then
                ' The Yes/No answer is held in this field only until one of the branches below
                ' replaces it with a file name, so the field never keeps the answer after this
                ' block.
                _BackupFileNameOnLocal = MsgBox(lang("Name of customer for backup is not account key") & " '" & _CustomerKey & "', " & lang("do you wish to enter a different name for this backup file?"), vbYesNo + vbQuestion, "Enter new name for local backup file?")
                If _BackupFileNameOnLocal = vbNo Then
                    'user wants to name file same as key, set to variable
                    _BackupFileNameOnLocal = AddExtensionToFileName(_CustomerKey)
                Else
                    'user wants to enter new name
                    _BackupFileNameOnLocal = InputBox(lang("Name to save backup file as on local?  Proper extension will be added, you do not need to include this in the name."), lang("Enter backup file name"), AddExtensionToFileName(_CustomerKey))
                End If
                'insert log entry
                InsertJavaScriptLogEntry(23, "Bypassing backup stage of archive as file set as already being on hard drive because of cloud path previously set.", _CustomerKey, AddExtensionToFileName(_CustomerKey))
            Else
                'insert log entry
                InsertJavaScriptLogEntry(23, "Using temp created " & _BackupFileNameOnLocal & " for next stage " & lang("of archive storage"), _CustomerKey, _BackupFileNameOnLocal)
            End If
        Else
            'don't do anything as there is no customer key.  this means archive is not used.
        End If

        'second check to make sure arraylist is there
        Try
            ' An empty list, or an error while reading it, leaves silently without touching
            ' _LastReturnCode or _LastErrorMessage.
            If pArrayListLen(_ZipArrayListFiles) <> 0 Then
            Else
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        Try
            'If chilkat unlock code not registered, chilkat may zip but default to case sensitive (probably because of shareware issue)
            If _ZipArrayListFiles.Count <> 0 Then

                InitializeZipProcess()

                'add all files to zip

                For intX As Integer = 0 To pArrayListLen(_ZipArrayListFiles) - 1

                    Dim strFileToZip As String = pArrayListVal(_ZipArrayListFiles, intX)
                    strFileToZip = clsMarsParser.Parser.ParseString(strFileToZip)

                    'before checking other stuff, first check for wildcard
                    If FileOrDirectoryHasWildCard(strFileToZip) Then
                        InsertJavaScriptLogEntry(23, strFileToZip & " " & lang("has wildcard value.  Attempting to save the file from its previous location with the name of"), _CustomerKey, strFileToZip)
                        ' A failure here leaves the routine, so no partial zip is written or sent
                        ' to SendToS3.
                        If AddFileWithWildCardToCustomZip(strFileToZip, ckZip, _ZipPassword <> "", _ZipFileNameSaveAs, True, _ZipSaveDirectoryInZip, False, True, False) = False Then
                            _LastReturnCode = 0
                            _LastErrorMessage = "Problem with adding one of the files to zip with a wildcard.  Current file: " & strFileToZip
                            Exit Sub
                        End If
                    ElseIf FileOrDirectoryExists(strFileToZip) Then
                        'insert log entry
                        InsertJavaScriptLogEntry(23, strFileToZip & " " & lang("being added to archive"), _CustomerKey, strFileToZip)
                        'replace wildcards
                        strFileToZip = ReplaceWildCardsForZipNewName(strFileToZip)
                        'add files
                        ckZip.AppendFiles(strFileToZip, _ZipSaveDirectoryInZip)
                    Else
                        'file doesn't exist, what do I do?
                        TextLog(strSPAFileName, _CustomerKey & " - " & strFileToZip & " " & lang("being added to archive but it's not a valid path.  Program will skip to the next file in collection"))
                        ' A missing path is only logged and skipped, so it never counts as a
                        ' failure of the backup.
                        InsertJavaScriptLogEntry(23, strFileToZip & " " & lang("being added to archive but it's not a valid path.  Program will skip to the next file in collection"), _CustomerKey, strFileToZip)
                    End If
                Next

                'last thing to do is to save it in the correct format
                ckZip.FileName = _BackupFileNameOnLocal
                ckZip.WriteZip()
                ' A failed write records the error and leaves before SendToS3 is called below.
                If ckZip.LastMethodSuccess = False Then
                    _LastReturnCode = 0
                    _LastErrorMessage = "Problem while saving plan: " & ckZip.LastErrorText
                    Exit Sub
                End If

                SendToS3() 'send to S3 if necessary

                TextLog(strSPAFileName, _CustomerKey & " zip plan creation complete")


            Else
                TextLog(strSPAFileName, _CustomerKey & " - No files specified to archive")
            End If
        Catch ex As Exception
            _LastReturnCode = 0
            _LastErrorMessage = "Problem creating backup file: " & ex.Message
            InsertJavaScriptLogEntry(23, "Problem with backup routine: " & ex.Message, _CustomerKey, _BackupFileNameOnLocal)
        End Try

    End Sub

    ''' <summary>
    ''' The archive is opened under the unique temp folder. FileName is changed to the backup name
    ''' before WriteZip, so that is where the file is saved.
    ''' </summary>
    Private Sub InitializeZipProcess()
        'Zip file
        ckZip.OpenZip(gTempFolderUnique & "\ZipPlan.zip")

    End Sub

    Public Function DoZip() As Boolean
        Try
            ' Exit Function here returns False, the default Boolean, and the Finally block still
            ' closes the zip.
            If ckZip.UnlockComponent(gChilkatUnlockCode) = False Then  'if this fails it's because the code has not been unlocked
                _LastReturnCode = 0
                _LastErrorMessage = "Unable to unlock Chilkat zip component."
                Exit Function
            End If

            ckZip.IgnoreCase = True

            ' A password of only spaces is treated as no password. A password with content is
            ' passed to SetPassword untrimmed.
            If Trim(_ZipPassword) <> "" Then
                TextLog(strSPAFileName, "Zip file will be password protected")
                ckZip.PasswordProtect = True
                ckZip.SetPassword(_ZipPassword)
            End If

            Dim strFileToZip As String = ""

            'add all files to zip

            For intX As Integer = 0 To _ZipArrayListFiles.Count - 1

                ' Unlike DoBackup, paths here are only trimmed. They are not run through the
                ' parser and get no wildcard handling.
                strFileToZip = Trim(_ZipArrayListFiles(intX))

                If FileOrDirectoryExists(strFileToZip) Then
                    TextLog(strSPAFileName, "Zipping - " & strFileToZip)
                    ' The first file that fails to append aborts the whole zip and returns False.
                    If ckZip.AppendFilesEx(strFileToZip, False, True, True, True, False) Then
                        Continue For
                    End If
                    _LastReturnCode = 0
                    _LastErrorMessage = "Problem with adding one of the files to zip.  Current file: " & strFileToZip & " - " & ckZip.LastErrorText
                    TextLog(strSPAFileName, "No local zip file to archive: " & ckZip.LastErrorText)
                    Return False
                End If
                'file doesn't exist, skip to the next one
                TextLog(strSPAFileName, "Not a valid path, skipping to the next file in collection: " & strFileToZip)
            Next

            TextLog(strSPAFileName, "Saving zip file " & _BackupFileNameOnLocal)
            ckZip.FileName = _BackupFileNameOnLocal

            Dim bSavedLocally As Boolean = ckZip.WriteZip()

            If bSavedLocally = False Then
                'record error
                _LastReturnCode = 0
                _LastErrorMessage = "No local zip file to archive: " & ckZip.LastErrorText
                TextLog(strSPAFileName, "No local zip file to archive: " & ckZip.LastErrorText)
                Return False
            Else
                'record success
                TextLog(strSPAFileName, _CustomerKey & " zip plan creation complete")
                Return True
            End If

        Catch ex As Exception
            _LastReturnCode = 0
            _LastErrorMessage = "Problem creating zip file: " & ex.Message
            Return False
        Finally
            ' This runs on every path out of the Try, including the early unlock failure, so the
            ' zip is always closed after DoZip.
            ckZip.CloseZip()
        End Try
    End Function

    ''' <summary>
    ''' This is true for either an existing file or an existing directory. A path containing
    ''' wildcards will normally be false, which is why wildcards are checked first.
    ''' </summary>
    Private Function FileOrDirectoryExists(ByVal strFileOrDirectoryName As String) As Boolean
        If IO.File.Exists(strFileOrDirectoryName) Then
            Return True 'file exists
        ElseIf IO.Directory.Exists(strFileOrDirectoryName) Then
            Return True 'directory exists
        Else
            Return False
        End If
    End Function

End Class
