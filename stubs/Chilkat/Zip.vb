' Stand-in for the Chilkat library: Zip and ZipCrc (on SharpZipLib, which writes classic and AES
' password-protected archives), with the members the suite calls.
Imports ICSharpCode.SharpZipLib.Zip

Namespace Chilkat

    Public Class Zip
        Private ReadOnly _log As New LastError()
        ' Entry name -> the file to read.
        Private ReadOnly _entries As New List(Of KeyValuePair(Of String, String))
        Private _password As String = ""

        Public Event OnWriteZipPercentDone(ByVal sender As Object, ByVal args As PercentDoneEventArgs)

        Public Property FileName As String = ""
        ' Kept for the caller; the archive is written straight to FileName.
        Public Property TempDir As String = ""
        ' 0 = none, 4 = AES (WinZip) with EncryptKeyLength bits and EncryptPassword.
        Public Property Encryption As Integer
        Public Property EncryptKeyLength As Integer = 128
        Public Property EncryptPassword As String = ""
        ' Classic zip password (the one SetPassword gives) when Encryption is 0.
        Public Property PasswordProtect As Boolean
        ''' <summary>
        ''' Nothing in this stub reads this flag, so the log holds the same lines either way; in the
        ''' library it makes LastErrorText more detailed.
        ''' </summary>
        Public Property VerboseLogging As Boolean
        Public Property LastMethodSuccess As Boolean

        Public ReadOnly Property LastErrorText As String
            Get
                Return _log.Text
            End Get
        End Property

        Public Function UnlockComponent(ByVal unlockCode As String) As Boolean
            _log.Begin("UnlockComponent")
            ' The unlock code is ignored and True comes back on every call; the library checks the
            ' code and can refuse it.
            _log.Add("Unlocked in trial mode; this stand-in holds no licence of its own.")
            Return True
        End Function

        Public Sub SetPassword(ByVal password As String)
            _password = If(password, "")
        End Sub

        ''' <summary>Adds a file, or a folder with all below it, under its own name (or its whole path with saveExtraPath).</summary>
        Public Function AppendOneFileOrDir(ByVal fileOrDirPath As String, ByVal saveExtraPath As Boolean) As Boolean
            _log.Begin("AppendOneFileOrDir")
            If System.IO.File.Exists(fileOrDirPath) Then
                AddEntry(fileOrDirPath, If(saveExtraPath, WithoutRoot(fileOrDirPath), System.IO.Path.GetFileName(fileOrDirPath)))
            ElseIf System.IO.Directory.Exists(fileOrDirPath) Then
                Dim baseDir As String = If(saveExtraPath, System.IO.Path.GetPathRoot(System.IO.Path.GetFullPath(fileOrDirPath)),
                                           System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(fileOrDirPath).TrimEnd(System.IO.Path.DirectorySeparatorChar)))
                For Each path As String In System.IO.Directory.GetFiles(fileOrDirPath, "*", System.IO.SearchOption.AllDirectories)
                    AddEntry(path, Relative(baseDir, path))
                Next
            Else
                LastMethodSuccess = _log.Fail("Not found: " & fileOrDirPath)
                Return False
            End If
            LastMethodSuccess = True
            Return True
        End Function

        Private Sub AddEntry(ByVal path As String, ByVal entryName As String)
            entryName = entryName.Replace("\"c, "/"c)
            _entries.RemoveAll(Function(e) e.Key = entryName)
            _entries.Add(New KeyValuePair(Of String, String)(entryName, System.IO.Path.GetFullPath(path)))
            _log.Add("Added " & entryName)
        End Sub

        Private Shared Function WithoutRoot(ByVal path As String) As String
            Dim full As String = System.IO.Path.GetFullPath(path)
            Return full.Substring(System.IO.Path.GetPathRoot(full).Length)
        End Function

        Private Shared Function Relative(ByVal baseDir As String, ByVal path As String) As String
            Dim root As String = System.IO.Path.GetFullPath(baseDir).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            Dim full As String = System.IO.Path.GetFullPath(path)
            Return If(full.StartsWith(root), full.Substring(root.Length), System.IO.Path.GetFileName(full))
        End Function

        ''' <summary>Writes all entries to FileName; they stay for a later write until CloseZip.</summary>
        Public Function WriteZip() As Boolean
            _log.Begin("WriteZip")
            Try
                Using output As New ZipOutputStream(System.IO.File.Create(FileName))
                    Dim keySize As Integer = 0
                    If Encryption = 4 AndAlso EncryptPassword <> "" Then
                        output.Password = EncryptPassword
                        ' Any length but 256, 192 among them, gives a 128-bit key here; the
                        ' library also accepts 192 as an AES key length.
                        keySize = If(EncryptKeyLength = 256, 256, 128)
                    ElseIf PasswordProtect AndAlso _password <> "" Then
                        output.Password = _password
                    End If
                    For n As Integer = 0 To _entries.Count - 1
                        Dim item As KeyValuePair(Of String, String) = _entries(n)
                        Dim data As Byte() = System.IO.File.ReadAllBytes(item.Value)
                        Dim entry As New ZipEntry(item.Key) With {.DateTime = If(TypeOf item.Value Is String, System.IO.File.GetLastWriteTime(CStr(item.Value)), DateTime.Now),
                                                                  .Size = data.Length, .AESKeySize = keySize}
                        output.PutNextEntry(entry)
                        output.Write(data, 0, data.Length)
                        output.CloseEntry()
                        RaiseEvent OnWriteZipPercentDone(Me, New PercentDoneEventArgs((n + 1) * 100 \ _entries.Count))
                    Next
                End Using
                _log.Add("Wrote " & _entries.Count.ToString() & " entries to " & FileName)
                LastMethodSuccess = True
            Catch ex As Exception
                LastMethodSuccess = _log.Fail(ex)
            End Try
            Return LastMethodSuccess
        End Function

        Public Function WriteZipAndClose() As Boolean
            Dim ok As Boolean = WriteZip()
            CloseZip()
            Return ok
        End Function

        Public Sub CloseZip()
            _entries.Clear()
        End Sub
    End Class

    Public Class ZipCrc
        ''' <summary>The CRC-32 of the file's bytes (0 when it can't be read).</summary>
        Public Function FileCrc(ByVal path As String) As Long
            Try
                Dim crc As New ICSharpCode.SharpZipLib.Checksum.Crc32()
                crc.Update(System.IO.File.ReadAllBytes(path))
                Return crc.Value
            Catch ex As Exception
                Return 0
            End Try
        End Function

        Public Function ToHex(ByVal crc As UInteger) As String
            Return crc.ToString("X8")
        End Function
    End Class

End Namespace
