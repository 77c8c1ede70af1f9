' Builds a zip archive from a list of files with the Chilkat library, optionally encrypted or
' password-protected, and reports progress to one of two modal forms. Callers reset state with
' jnClearZipSettings, which needs ckZip already assigned, then fill the module-level file list,
' password, output name and delete flag, and then call Chilkat_Zip. strChilkatForm, set during the
' reset, decides which form's status label and progress display the zip routine and the
' percent-done handler update. With Option Compare Text, every string comparison here ignores
' case.
Option Compare Text

Module jnZip
    ''' <summary>
    ''' WithEvents lets the OnWriteZipPercentDone handler below receive progress from this shared
    ''' instance.
    ''' </summary>
    Public WithEvents ckZip As Chilkat.Zip
    Public strZipArrayListFiles As New ArrayList
    Public strZipPassword As String = ""
    Public strZipFileNameSaveAs As String = ""
    Public bZipDeleteInputFiles As Boolean = False
    Public strChilkatForm As String = ""
    Public Sub jnClearZipSettings()
        strZipArrayListFiles.Clear()

        strZipPassword = ""
        strZipFileNameSaveAs = ""
        bZipDeleteInputFiles = False

        ' Encryption is reset to none and both password modes are cleared, so a previous
        ' password-protected run does not carry over to the next archive.
        ckZip.TempDir = gsClass.gTempFolderUnique
        ckZip.Encryption = 0
        ckZip.EncryptKeyLength = 128
        ckZip.EncryptPassword = ""
        ckZip.PasswordProtect = False
        ckZip.SetPassword("")

        ' Only this product name gets a progress form: the command-line case picks the 2_8_3 form,
        ' otherwise the 3_8_2 form. An empty name means no form is updated.
        If jnStr(gsClass.gProductShortName) = "OfficeDirectives" Then
            If gsClass.gbRunningCommandLine Then
                strChilkatForm = "ChilkatForm_2_8_3_Modal"
            Else
                strChilkatForm = "ChilkatForm_3_8_2_Modal"
            End If
        Else
            strChilkatForm = ""
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when unlock, every append and the final write all succeed. Any failure or
    ''' exception returns False.
    ''' </summary>
    Public Function Chilkat_Zip() As Boolean
        Dim bZipError As Boolean = False
        Dim X As Integer
        Try
            Dim strFile As String
            Dim strFormName As String = jnStr(strChilkatForm)

            If strFormName = jnChangeToFormName("ChilkatForm_3_8_2_Modal") Then
                My.Forms.ChilkatForm_3_8_2_Modal.lblStatus.Text = ""
            ElseIf strFormName = jnChangeToFormName("ChilkatForm_2_8_3_Modal") Then
                My.Forms.ChilkatForm_2_8_3_Modal.lblStatus.Text = ""
            End If

            ' The unlock result seeds the return flag. On False the code jumps straight to
            ' ZipFinished without calling CloseZip.
            bZipError = ckZip.UnlockComponent(gsClass.gChilkatUnlockCode)

            If Not bZipError Then
                bZipError = False
                GoTo ZipFinished
            End If

            ckZip.VerboseLogging = True

            If Trim(strZipPassword) <> "" Then
                If jnStr(jnGetRegistrySettingGlobal("", "")) = jnChangeToFormName("") Then
                    jnDebugLine("")
                Else
                    jnDebugLine("")
                End If

                ' Unless the registry value matches the converted name, the password drives
                ' encryption with a 256-bit key. Otherwise it is applied through PasswordProtect
                ' and SetPassword.
                If jnStr(jnGetRegistrySettingGlobal("", "")) <> jnChangeToFormName("DAXS") Then
                    ckZip.Encryption = 4
                    ckZip.EncryptKeyLength = 256
                    ckZip.EncryptPassword = strZipPassword
                Else
                    ckZip.PasswordProtect = True
                    ckZip.SetPassword(strZipPassword)
                End If
            End If
            strFile = ""
            ' Each entry is trimmed before it is appended. The first append that fails stops the
            ' loop and leads to CloseZip, so later files are not added.
            For X = 0 To strZipArrayListFiles.Count - 1

                strFile = Trim(strZipArrayListFiles.Item(X))

                jnDebugLine("" & strFile)
                bZipError = ckZip.AppendOneFileOrDir(strFile, False)
                If Not bZipError Then
                    jnDebugLine("Compression Failed for " & ckZip.LastErrorText)
                    GoTo ZipFailed
                End If
            Next
            jnDebugLine("" & strZipFileNameSaveAs)
            ckZip.FileName = strZipFileNameSaveAs
            bZipError = ckZip.WriteZipAndClose()
            If Not bZipError Then
                jnDebugLine("Compression Failed for " & ckZip.LastErrorText)
                GoTo ZipFailed
            End If
            ' Deletion runs only after a successful write, so input files are kept whenever the
            ' archive could not be produced.
            If bZipDeleteInputFiles Then
                jnDebugLine("Deleting Original Unzipped Files")
                For X = 0 To strZipArrayListFiles.Count - 1
                    strFile = Trim(strZipArrayListFiles.Item(X))
                    jnForceDelete(strFile)
                Next
            End If
            strFormName = jnStr(strChilkatForm)

            If strFormName = jnChangeToFormName("ChilkatForm_3_8_2_Modal") Then
                My.Forms.ChilkatForm_3_8_2_Modal.lblStatus.Text = ""
                My.Forms.ChilkatForm_3_8_2_Modal.lblStatus.Refresh()
            ElseIf strFormName = jnChangeToFormName("ChilkatForm_2_8_3_Modal") Then
                My.Forms.ChilkatForm_2_8_3_Modal.lblStatus.Text = ""
                My.Forms.ChilkatForm_2_8_3_Modal.lblStatus.Refresh()
            End If
        Catch ex As Exception
            jnDebugLine("Zip Archive Creation Failed for: " & ex.ToString)
            ' An exception in any step reports failure and takes the path that closes the archive.
            bZipError = False
            GoTo ZipFailed
        End Try
        GoTo ZipFinished
' The failure path closes the zip, then falls through to ZipFinished to log and return.
ZipFailed:
        jnDebugLine("")
        ckZip.CloseZip()
ZipFinished:
        jnDebugLine("Zip Archive Creation Complete for: ")
        Return bZipError
    End Function
    ''' <summary>
    ''' Forwards each percent-done value to whichever form strChilkatForm names. With an empty name
    ''' neither Case matches and nothing is shown.
    ''' </summary>
    Private Sub ckZip_OnWriteZipPercentDone(sender As Object, args As Chilkat.PercentDoneEventArgs) Handles ckZip.OnWriteZipPercentDone
        Select Case jnStr(strChilkatForm)
            Case jnChangeToFormName("ChilkatForm_3_8_2_Modal")
                My.Forms.ChilkatForm_3_8_2_Modal.UpdateProgress("Chilkat Zip Percent Done", args.PercentDone)
            Case jnChangeToFormName("ChilkatForm_2_8_3_Modal")
                My.Forms.ChilkatForm_2_8_3_Modal.UpdateProgress("Chilkat Zip Percent Done", args.PercentDone)
        End Select
    End Sub
End Module
