''' <summary>
''' Collects the program's shared helpers for text, files and reversible encoding.
''' jnIsStringFoundInAnotherString is the presence test under the delimited-word getters, and those
''' getters in turn drive command-line parsing. The file helpers report failures through
''' frmMain.jnLogAddLine and return False instead of throwing. jnEncryptIt and jnDeCryptIt are a
''' pair: the encoder builds marker text, a random salt, a separator and Base64 AES output, and the
''' decoder picks a branch from the form of its input. Both sides derive key and IV with
''' Rfc2898DeriveBytes from fixed text plus the salt, so decoding needs the same salt the encoder
''' used.
''' </summary>
Module jnFunctions

    Public Function jnDeleteFileName(strFileName As String) As Boolean
        Try
            ' A missing file counts as success. Only an exception from File.Delete gives False,
            ' and that exception is logged with the file name.
            If jnFileNameExists(strFileName) = True Then
                System.IO.File.Delete(strFileName)
            End If
            Return True
        Catch ex As Exception
            frmMain.jnLogAddLine("Error in Function jnDeleteFileName, File = " & strFileName & " - " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Example: with command line "-user=bob -mode=x" and name "-user=", the text after the name is
    ''' "bob -mode=x". It contains a space, so the result is "bob". With name "-mode=" the content
    ''' is "x", which has no space and is returned whole.
    ''' </summary>
    Friend Function jnParseCommandLineParm(ByVal strCommandLineIn As String,
                                           ByVal strJNParmName As String) As String
        'This Function Is Used To Parse The Commandline Passed
        Dim strJNParmContent As String
        ' The result stays empty when the command line is empty or the name does not occur in it.
        jnParseCommandLineParm = ""
        'ONLY PARSE COMMAND LINE IF COMMAND LINE EXISTS
        If jnIsStringFoundInAnotherString(strCommandLineIn, strJNParmName) Then
            ' Index 2 takes the text between the first occurrence of the name and the next one. A
            ' repeated name therefore cuts the value short.
            strJNParmContent = jnGetDelimitedWordCaseIgnoreCase(strCommandLineIn, 2, strJNParmName)
            'LOOK FOR A SPACE, IF FOUND, PARSE TO "SPACE" IF NOT FOUND, ASSUME LAST PARAM
            If jnIsStringFoundInAnotherString(strJNParmContent, " ") Then
                jnParseCommandLineParm = jnGetDelimitedWordCaseIgnoreCase(strJNParmContent, 1, " ")
            Else
                jnParseCommandLineParm = strJNParmContent
            End If
        End If
    End Function
    Function jnIsStringFoundInAnotherString(ByVal strStringToSearchWithin As String,
                                            ByVal strStringToSearchFor As String) As Boolean
        '*************************************************************************
        '*                                                                       *
        '* Input Parameters: 1. strStringToSearchWithin -- string to search within     *
        '*                   2. strStringToSearchFor -- string to search for                *
        '*                                                                       *
        '* Output Parameters: TRUE if strStringToSearchFor is found              *
        '*                                                                       *
        '* Course of action as follows:                                          *
        '*                                                                       *
        '* If parameters are empty then return FALSE                             *
        '* If InStr Function finds the string then return TRUE                   *
        '* Default is False                                                      *
        '*                                                                       *
        '*************************************************************************
        If strStringToSearchFor = "" Or strStringToSearchWithin = "" Then
            ' This guard is needed because InStr returns 1 for an empty search string. Without it,
            ' an empty search text would count as found. Nothing compares equal to "" in VB, so
            ' Nothing also returns False.
            Return False
        End If
        jnIsStringFoundInAnotherString = False
        ' InStr positions are 1-based and return 0 when the text is not found, so any positive
        ' value means a match.
        If InStr(strStringToSearchWithin, strStringToSearchFor) > 0 Then
            Return True
        End If
    End Function
    ''' <summary>
    ''' lngIndex is 1-based. Pieces are trimmed, so "a, b ,c" split on "," at index 2 gives "b".
    ''' </summary>
    Public Function jnGetDelimitedWord(ByVal strStringIn As String,
                                ByVal lngIndex As Integer,
                                ByVal chrDelimit As String) As String
        Dim aWords() As String
        ' The Boolean result is compared with 0 (False). When the delimiter is absent, any
        ' positive index therefore returns "", even index 1, and the whole input is not returned.
        If (jnIsStringFoundInAnotherString(strStringIn, chrDelimit) = 0 And lngIndex > 0) Then
            Return ""
        End If
        lngIndex = lngIndex - 1
        aWords = Split(strStringIn, chrDelimit)
        ' An index past the last piece gives "". For example, index 4 on "a,b,c" fails
        ' UBound(aWords) >= 3 because UBound is 2.
        If (UBound(aWords) >= lngIndex And Len(strStringIn) > 0) Then

            jnGetDelimitedWord = Trim$(aWords(lngIndex))
        Else
            jnGetDelimitedWord = ""
        End If
    End Function
    ''' <summary>
    ''' Works like jnGetDelimitedWord, but the split uses a regular expression with IgnoreCase. A
    ''' delimiter "/USER=" therefore also splits at "/user=".
    ''' </summary>
    Public Function jnGetDelimitedWordCaseIgnoreCase(ByVal strStringIn As String,
                                    ByVal lngIndex As Integer,
                                    ByVal chrDelimit As String) As String
        Dim aWords() As String
        Dim ioRegex As System.Text.RegularExpressions.Regex
        ' Regex.Escape makes regular-expression metacharacters in the delimiter, such as "." or
        ' "+", match literally.
        ioRegex = New System.Text.RegularExpressions.Regex(System.Text.RegularExpressions.Regex.Escape(chrDelimit), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If (jnIsStringFoundInAnotherString(strStringIn, chrDelimit) = 0 And lngIndex > 0) Then
            Return ""
        End If
        lngIndex = lngIndex - 1
        aWords = ioRegex.Split(strStringIn)
        If (UBound(aWords) >= lngIndex And Len(strStringIn) > 0) Then
            jnGetDelimitedWordCaseIgnoreCase = Trim$(aWords(lngIndex))
        Else
            jnGetDelimitedWordCaseIgnoreCase = ""
        End If
    End Function
    ''' <summary>
    ''' vbTextCompare makes the search ignore case. For example, replacing "abc" with "x" in
    ''' "Abc-ABC" gives "x-x". An empty input returns "" without calling Replace.
    ''' </summary>
    Public Function jnReplaceCharacters(ByVal strStringIn As String,
                                        ByVal strCharactersToFind As String,
                                        ByVal strCharactersToReplaceWith As String) As String
        'SIMILIAR TO WINDOWS "REPLACE" FUNCTION
        Dim strOutString As String
        jnReplaceCharacters = ""
        strOutString = ""
        If strStringIn <> "" Then
            strOutString = Replace(strStringIn, strCharactersToFind, strCharactersToReplaceWith, 1, -1, vbTextCompare)
        End If
        Return strOutString
    End Function
    ''' <summary>
    ''' The True argument opens the file for appending and creates it if it is missing. WriteLine
    ''' adds a line break after the text, so each call adds one line.
    ''' </summary>
    Public Function jnSaveToTextFile(ByVal strFileName As String,
                               ByVal strText As String) As Boolean
        Dim TextStream As IO.StreamWriter
        Try
            ' Open file to write (create if necessary)
            TextStream = New System.IO.StreamWriter(strFileName, True)

            ' Write lines Of text To the file
            TextStream.WriteLine(strText)
            TextStream.Flush()
            ' Close the file.
            TextStream.Close()
            TextStream = Nothing
            jnSaveToTextFile = True
        Catch ex As Exception
            ' ex.ToString logs the stack trace as well as the message, unlike the shorter
            ' ex.Message used in the other handlers.
            frmMain.jnLogAddLine("Error in jnSaveToTextFile (Filename = " & strFileName & "), Error is: " & ex.ToString)
            jnSaveToTextFile = False
        End Try
    End Function
    ''' <summary>
    ''' Writes only to a log file that already exists and never creates one. A missing file returns
    ''' False without logging.
    ''' </summary>
    Public Function jnJNRRLogFileUpdate(strProductLogFileName As String,
                                           ByVal strLogFileLine As String) As Boolean
        Try
            If jnFileNameExists(strProductLogFileName) = True Then
                ' Each entry is the current date and time, in the culture's default format, then a
                ' comma and the text. A separate append adds the line break.
                jnAppendTextToFile(Now() & "," & strLogFileLine, strProductLogFileName)
                jnAppendTextToFile(vbCrLf, strProductLogFileName)
            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            frmMain.jnLogAddLine("Log File Update Error JNRR, Error = " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The empty-string check returns False before any file-system query is made.
    ''' </summary>
    Public Function jnDirectoryExists(ByVal strDirectory As String) As Boolean
        'RETURNS TRUE IF THE DIRECTORY EXISTS
        If strDirectory = "" Then
            Return False
        ElseIf My.Computer.FileSystem.DirectoryExists(strDirectory) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A string shorter than the count is returned whole. For example, "ab" with 5 gives "ab".
    ''' </summary>
    Public Function jnLeftOfString(ByVal strIn As String,
                                   ByVal intNumberOfCharacters As Integer) As String
        'RETURNS THE LEFT SIDE OF A STRING, X NUMBER OF CHARACTERS
        If strIn.Length >= intNumberOfCharacters Then
            Return Left(strIn, intNumberOfCharacters)
        Else
            Return strIn
        End If
    End Function
    ''' <summary>
    ''' Unlike jnLeftOfString, a string shorter than the count gives "" rather than itself. For
    ''' example, "abc" with 5 gives "".
    ''' </summary>
    Public Function jnRightOfString(ByVal strIn As String,
                                   ByVal intNumberOfCharacters As Integer) As String
        'RETURNS THE RIGHT SIDE OF A STRING, X NUMBER OF CHARACTERS
        If strIn.Length >= intNumberOfCharacters Then
            Return Right(strIn, intNumberOfCharacters)
        Else
            Return ""
        End If
    End Function
    Public Function jnFileNameExists(ByVal strFileName As String) As Boolean
        'RETURNS TRUE IF THE FILE EXISTS
        If strFileName = "" Then
            Return False
        End If
        If My.Computer.FileSystem.FileExists(strFileName) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' AppendAllText creates the file if it is missing and adds no line break. Exceptions pass to
    ''' the caller; jnJNRRLogFileUpdate catches them.
    ''' </summary>
    Public Sub jnAppendTextToFile(ByVal strStringIn As String,
                                  ByVal strFile As String)
        'APPENDS TEXT TO A TEXT FILE
        System.IO.File.AppendAllText(strFile, strStringIn)
    End Sub
    Public Function jnGetLastFolderInDirectoryPath(ByVal strDirectory As String) As String
        Const strDirectoryDelimiterBackslash As String = "\"
        'RETURNS THE LAST DIRECTORY NAME IN A DIRECTORY STRING, RIGHT MOST VALUE
        If strDirectory = "" Then
            Return ""
        End If
        ' InStrRev returns the position of the last backslash, or 0 when there is none, in which
        ' case the whole string is kept. For example, "C:\data\logs" has length 12 and its last
        ' backslash at 8, so Right(…, 4) gives "logs". A trailing backslash gives "".
        Dim strLastFolder As String = Right(strDirectory, Len(strDirectory) _
                                - InStrRev(strDirectory, strDirectoryDelimiterBackslash))
        Return strLastFolder
    End Function
    ''' <summary>
    ''' For "C:\x\report.txt" this gives "report.txt". jnGetFileNamePart gives "report" and
    ''' jnGetFileExtensionPart gives ".txt" with the dot.
    ''' </summary>
    Public Function jnGetFileNamePartAndFileExtensionPart(ByVal strFileName As String) As String
        If strFileName = "" Then
            Return ""
        End If
        Return System.IO.Path.GetFileName(strFileName)
    End Function
    Public Function jnGetFileNamePart(ByVal strFileName As String) As String
        If strFileName = "" Then
            Return ""
        End If
        Return System.IO.Path.GetFileNameWithoutExtension(strFileName)
    End Function
    Public Function jnGetFileExtensionPart(ByVal strFileName As String) As String
        If strFileName = "" Then
            Return ""
        End If
        Return System.IO.Path.GetExtension(strFileName)
    End Function
    ''' <summary>
    ''' Adds to the caller's list without clearing it, so repeated calls accumulate items.
    ''' </summary>
    Public Sub jnSplitStringToArrayListPassed(ByVal strStringIn As String,
                               ByVal chrDelimit As String,
                               ByRef aArrayList As ArrayList)
        'SPLITS STRINGS IN THE FORM STRING - STRING - STRING TO AN ARRAY LIST
        Dim aWords() As String
        Dim lngLoop As Long '---------------------------------> Variable for Loop
        ' When the delimiter is absent, or either string is empty, the input is added as one
        ' untrimmed item. This includes adding "" for an empty input.
        If jnIsStringFoundInAnotherString(strStringIn, chrDelimit) = False Then
            Call aArrayList.Add(strStringIn)
            Exit Sub
        End If
        aWords = Split(strStringIn, chrDelimit)
        If (UBound(aWords) >= 0 And Len(strStringIn) > 0) Then
            For lngLoop = 0 To UBound(aWords)
                ' For example, "a - b - c" split on "-" adds "a", "b" and "c", with the spaces
                ' trimmed.
                Call aArrayList.Add(Trim$(aWords(lngLoop)))
            Next lngLoop
        End If
    End Sub
    Public Function jnRandomNumberGenerator() As Integer
        'RETURNS A RANDOM INTEGER FROM A CRYPTOGRAPHIC RANDOM NUMBER GENERATOR
        Dim bytRandom(3) As Byte
        Dim ioRandomGenerator As New System.Security.Cryptography.RNGCryptoServiceProvider
        ioRandomGenerator.GetBytes(bytRandom)
        ' Four random bytes cover the full Int32 range, so the result can be negative.
        Return BitConverter.ToInt32(bytRandom, 0)
    End Function
    Public Function jnEncryptIt(ByVal strLogin As String, Optional ByVal strSaltPassed As String = "") As String
        Dim strEncrypted As String = ""
        Try
            Dim strRandomSalt As String
            ' The salt is taken from the text form of this random number.
            Dim intRandom As Integer = jnRandomNumberGenerator()
            ' Removes the given text from the number's string form before the salt is cut to
            ' length.
            strRandomSalt = intRandom.ToString.Replace("<sign>", "")
            ' The random part of the salt is limited to its first eight characters.
            If strRandomSalt.Length > 8 Then
                strRandomSalt = jnLeftOfString(strRandomSalt, 8)
            End If
            ' The caller's salt is appended to the random salt. Because the combined salt is
            ' embedded in the output, decoding does not need the caller's salt again.
            If strSaltPassed <> "" Then
                strRandomSalt = strRandomSalt & strSaltPassed
            End If
            ' jnDeCryptIt recognises this marker and reads the salt back from the text between the
            ' marker and the separator.
            strEncrypted = "<prefix>" & Trim(strRandomSalt) & "<separator>" & jnSaltedEncryptValue(strLogin, strRandomSalt)
        Catch ex As Exception
            'FALL BACK TO THE NUMERIC ENCODING
            Dim intPosition As Integer = 0
            Dim strCharCode As String = ""
            ' Fallback path, reached when AES encoding throws, for example on empty input. It
            ' walks the characters from last to first. Each character becomes three characters
            ' from its padded code plus one random digit, giving four characters per input
            ' character.
            For intPosition = Len(strLogin) To 1 Step -1
                strCharCode = "<pad>" & Trim(CStr(Asc(Mid(strLogin, intPosition, 1))))
                strEncrypted = strEncrypted & Right(strCharCode, 3) & Left(CStr(Rnd() * 10), 1)
            Next
        End Try
        Return strEncrypted
    End Function
    Public Function jnDeCryptIt(ByVal strLogin As String, Optional ByVal strSaltPassed As String = "") As String
        Dim strDecrypted As String = ""
        Try
            ' Numeric input is treated as the four-characters-per-character fallback form written
            ' by jnEncryptIt.
            If IsNumeric(strLogin) Then
                'NUMERIC ENCODING
                Dim intPosition As Integer = 0
                Dim strCharCode As String = ""
                Try
                    ' Steps back four characters at a time from the last group. For an 8-character
                    ' input the positions are 5 and then 1. Reading the groups in this order
                    ' undoes the reversal done by the encoder. Only the first three characters of
                    ' each group are used, so the random digit is dropped.
                    For intPosition = Len(strLogin) - 3 To 1 Step -4
                        strCharCode = Left(Mid(strLogin, intPosition, 4), 3)
                        strDecrypted = strDecrypted & Chr(CInt(Val(strCharCode)))
                    Next
                Catch ex As Exception
                    ' A failure returns the error marker followed by the original input, instead
                    ' of throwing.
                    strDecrypted = "<decrypt error>" & strLogin
                End Try
            ElseIf jnLeftOfString(strLogin, 8) = "<legacy>" Then
                strDecrypted = jnSaltedDecryptValue(strLogin.Replace("<legacy>", ""), strSaltPassed, True)
            ElseIf jnLeftOfString(strLogin, 8) = "<prefix>" Then
                ' Index 1 returns the text before the first separator, which is the salt that
                ' jnEncryptIt embedded. The caller's salt is ignored in this branch.
                Dim strRandomSalt As String = jnGetDelimitedWord(strLogin.Replace("<prefix>", ""), 1, "<separator>")
                strDecrypted = jnSaltedDecryptValue(strLogin.Replace("<prefix>" & strRandomSalt & "<separator>", ""), strRandomSalt, False)
            End If
        Catch ex As Exception
            ' Bad Base64, a wrong key or bad padding from the helpers below all end here. Input
            ' that matches none of the branches returns "".
            strDecrypted = "<decrypt error>" & strLogin
        End Try
        Return strDecrypted
    End Function
    Public Function RegExCheckIsNumeric(ByVal inputString As String) As Boolean
        ' Regex.IsMatch succeeds on a match anywhere in the input, unless the pattern itself is
        ' anchored.
        Return System.Text.RegularExpressions.Regex.IsMatch(inputString, "<numeric pattern>")
    End Function
    Private Function jnSaltedEncryptValue(ByVal strValue As String, ByVal strSaltPassed As String) As String
        Dim initVectorBytes As String = "ENCRYPT_HASH_PLACEHOLDER"
        Dim passPhraseValue As String = "PASSPHRASE_PLACEHOLDER"
        ' The salt is appended to the passphrase text, and that combined text becomes the
        ' derivation salt. A different salt therefore gives a different key and IV.
        If strSaltPassed <> "" Then : passPhraseValue = passPhraseValue & strSaltPassed : End If
        Dim PasswordDeriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(initVectorBytes, System.Text.Encoding.ASCII.GetBytes(passPhraseValue))
        ' The first 16 derived bytes become the key and the next 16 the IV. Decoding must request
        ' them in the same order to get the same pair.
        Return Convert.ToBase64String(SaltedEncryptAES(strValue, PasswordDeriveBytes.GetBytes(16), PasswordDeriveBytes.GetBytes(16)))
    End Function
    Private Function jnSaltedDecryptValue(ByVal cipherText As String, ByVal strSaltPassed As String, ByVal bConvertRijndael As Boolean) As String
        Dim strDecrypted As String
        Dim initVectorBytes As String = "ENCRYPT_HASH_PLACEHOLDER"
        Dim passPhraseValue As String = "PASSPHRASE_PLACEHOLDER"
        If strSaltPassed <> "" Then : passPhraseValue = passPhraseValue & strSaltPassed : End If
        ' FromBase64String throws on text that is not valid Base64. jnDeCryptIt catches that
        ' exception and returns its error marker.
        Dim CipherTextBytes() As Byte = System.Convert.FromBase64String(cipherText)
        Dim PasswordDeriveBytes As New System.Security.Cryptography.Rfc2898DeriveBytes(initVectorBytes, System.Text.Encoding.ASCII.GetBytes(passPhraseValue))
        If bConvertRijndael = True Then
            Dim RijndaelEncryptedBytes As Byte() = SaltedDecrypt_RijndaelToAES(CipherTextBytes, PasswordDeriveBytes.GetBytes(16), PasswordDeriveBytes.GetBytes(16))
            ' If the conversion returns Nothing, GetString throws. That exception also reaches
            ' jnDeCryptIt's handler. The bytes are read as ASCII here, whereas the other branch
            ' reads text through a StreamReader.
            strDecrypted = System.Text.Encoding.ASCII.GetString(RijndaelEncryptedBytes)
        Else
            strDecrypted = SaltedDecryptAES(CipherTextBytes, PasswordDeriveBytes.GetBytes(16), PasswordDeriveBytes.GetBytes(16))
        End If
        Return strDecrypted
    End Function
    ''' <summary>
    ''' Decrypts by writing the ciphertext through a decryptor into a memory stream. Any exception,
    ''' such as bad padding from a wrong key, returns Nothing.
    ''' </summary>
    Private Function SaltedDecrypt_RijndaelToAES(ByVal cipherData() As Byte,
                                                       ByVal Key() As Byte,
                                                       ByVal IV() As Byte) As Byte()

        Dim ms As New System.IO.MemoryStream
        Try
            Dim AESobj As System.Security.Cryptography.AesCryptoServiceProvider = New System.Security.Cryptography.AesCryptoServiceProvider
            AESobj.Key = Key
            AESobj.IV = IV
            ' Define the cryptographic stream.
            ' Create the crypto stream that will do the decryption.
            Dim cs As System.Security.Cryptography.CryptoStream = New System.Security.Cryptography.CryptoStream(ms,
                                             AESobj.CreateDecryptor(),
                                             System.Security.Cryptography.CryptoStreamMode.Write)

            ' Perform the decryption
            cs.Write(cipherData, 0, cipherData.Length)
            cs.Flush()
            ' Closing the crypto stream processes the final block and strips padding. ms.ToArray
            ' still returns the bytes after the stream is closed.
            cs.Close()
            If cs IsNot Nothing Then
                DirectCast(cs, IDisposable).Dispose()
            End If
            ' Return the decrypted byte data.
            Return ms.ToArray
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Function SaltedEncryptAES(ByVal plainText As String, ByVal Key() As Byte, ByVal IV() As Byte) As Byte()

        ' Check arguments.
        If plainText Is Nothing OrElse plainText.Length <= 0 Then
            ' An empty plaintext throws here. jnEncryptIt catches it and takes the numeric
            ' fallback, which yields "" for empty input.
            Throw New ArgumentNullException("plainText")
        End If
        If Key Is Nothing OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IV Is Nothing OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If

        '  Return the encrypted bytes from the memory stream.
        Dim encrypted() As Byte

        ' Create an AesCryptoServiceProvider object
        ' with the specified key and IV.
        Using aesAlg As System.Security.Cryptography.AesCryptoServiceProvider = New System.Security.Cryptography.AesCryptoServiceProvider
            aesAlg.Key = Key
            aesAlg.IV = IV

            ' Create an encryptor to perform the stream transform.
            Dim encryptor As System.Security.Cryptography.ICryptoTransform = aesAlg.CreateEncryptor(aesAlg.Key, aesAlg.IV)

            ' Create the streams used for encryption.
            Using msEncrypt = New System.IO.MemoryStream()
                Using csEncrypt = New System.Security.Cryptography.CryptoStream(msEncrypt, encryptor, System.Security.Cryptography.CryptoStreamMode.Write)
                    ' The StreamWriter encodes the text before it reaches the encryptor.
                    ' SaltedDecryptAES reads the result back with a StreamReader.
                    Using swEncrypt = New System.IO.StreamWriter(csEncrypt)
                        'Write all data to the stream.
                        swEncrypt.Write(plainText)
                    End Using
                    ' ToArray runs after the writer's Using block ends. Disposing the writer
                    ' closes the crypto stream, which writes the final padded block. Reading the
                    ' array before that would lose the last block.
                    encrypted = msEncrypt.ToArray()
                End Using
            End Using
        End Using

        ' Return the encrypted bytes from the memory stream.
        Return encrypted
    End Function
    ''' <summary>
    ''' Throws on empty arguments. A wrong key or IV makes reading throw a cryptographic exception,
    ''' which passes to jnDeCryptIt.
    ''' </summary>
    Private Function SaltedDecryptAES(ByVal cipherText() As Byte, ByVal Key() As Byte, ByVal IV() As Byte) As String

        ' Check arguments.
        If cipherText Is Nothing OrElse cipherText.Length <= 0 Then
            Throw New ArgumentNullException("cipherText")
        End If
        If Key Is Nothing OrElse Key.Length <= 0 Then
            Throw New ArgumentNullException("Key")
        End If
        If IV Is Nothing OrElse IV.Length <= 0 Then
            Throw New ArgumentNullException("IV")
        End If

        ' Declare the string used to hold
        ' the decrypted text.
        Dim plaintext As String = Nothing

        ' Create an AesCryptoServiceProvider object
        ' with the specified key and IV.
        Using aesAlg As System.Security.Cryptography.AesCryptoServiceProvider = New System.Security.Cryptography.AesCryptoServiceProvider
            aesAlg.Key = Key
            aesAlg.IV = IV

            ' Create a decryptor to perform the stream transform.
            Dim decryptor As System.Security.Cryptography.ICryptoTransform = aesAlg.CreateDecryptor(aesAlg.Key, aesAlg.IV)

            ' Create the streams used for decryption.
            Using msDecrypt = New System.IO.MemoryStream(cipherText)

                Using csDecrypt = New System.Security.Cryptography.CryptoStream(msDecrypt, decryptor, System.Security.Cryptography.CryptoStreamMode.Read)

                    ' ReadToEnd reads through the decrypting stream and returns the whole
                    ' plaintext as one string.
                    Using srDecrypt = New System.IO.StreamReader(csDecrypt)

                        ' Read the decrypted bytes from the decrypting stream
                        ' and place them in a string.
                        plaintext = srDecrypt.ReadToEnd()

                    End Using
                End Using
            End Using
        End Using

        Return plaintext

    End Function

End Module
