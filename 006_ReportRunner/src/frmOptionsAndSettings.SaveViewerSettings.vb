' Saves the options form's entries into named settings sections through WriteValue. Passwords,
' client secrets and some IDs are encrypted with mobjCryptography before they are stored.
' SaveViewerSettings reads the controls in one pass and reports success as a Boolean. The Cancel
' handler records in strLastButton which button closed the form. Several values go into more than
' one section, so each section holds its own copy.
Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Sets strLastButton before closing, so code that runs during or after the close can tell the
    ''' form was dismissed through Cancel.
    ''' </summary>
    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        strLastButton = "Cancel"
        Me.Close()

    End Sub


    ''' <summary>
    ''' Returns True only when every write completes. The first exception stops the sequence, is
    ''' logged, and yields False, and values written before it stay written.
    ''' </summary>
    Private Function SaveViewerSettings() As Boolean

        Try

            'First write current UserID and Password to the registry

            WriteValue("Online", "ZentalinUserID", TextBoxZentalinUserID.Text)
            ' The "Online" section always gets these values, whatever the storage flag below;
            ' the passwords and the client secret encrypted.
            WriteValue("Online", "ZentalinPassword", mobjCryptography.Encrypt(TextBoxZentalinPassword.Text))
            WriteValue("Online", "JurisWebAPIAddress", TextBoxJurisWebAPIAddress.Text)
            WriteValue("Online", "LEOID", TextBoxWebUserID.Text)
            WriteValue("Online", "LEOPassword", mobjCryptography.Encrypt(TextBoxWebPassword.Text))
            WriteValue("NetDocuments", "Client Id", TextBoxNetDocumentsClientId.Text)
            WriteValue("NetDocuments", "Client Secret", mobjCryptography.Encrypt(TextBoxNetDocumentsClientSecret.Text))

            ' Real Zentalin credentials and the API address go into this section only when the
            ' flag is True. Otherwise placeholders overwrite whatever was stored there before.
            If mbStoreSettingsInRegistry = True Then

                ' The key is the instruction text itself with an empty value, so anyone reading
                ' the stored section sees the hint. Both branches write it.
                WriteValue(gstrINISection, "Leave ZentalinUserID and ZentalinPassword empty to require a UserID and Password to be entered manually each time Report Runner is started", "")
                WriteValue(gstrINISection, "ZentalinUserID", TextBoxZentalinUserID.Text)
                WriteValue(gstrINISection, "ZentalinPassword", mobjCryptography.Encrypt(TextBoxZentalinPassword.Text))

                WriteValue(gstrINISection, "JurisWebAPIAddress", TextBoxJurisWebAPIAddress.Text)

            Else
                WriteValue(gstrINISection, "Leave ZentalinUserID and ZentalinPassword empty to require a UserID and Password to be entered manually each time Report Runner is started", "")

                WriteValue(gstrINISection, "ZentalinUserID", "ThisIsNotTheAdminUserID")
                WriteValue(gstrINISection, "ZentalinPassword", mobjCryptography.Encrypt("ThisIsNotTheRealPassword"))


                WriteValue(gstrINISection, "JurisWebAPIAddress", Nothing)
            End If


            ' Unlike the Online section, here the web user ID is encrypted along with the
            ' password, so readers must decrypt both.
            WriteValue(gstrINISection, "LEOID", mobjCryptography.Encrypt(TextBoxWebUserID.Text))
            WriteValue(gstrINISection, "LEOPassword", mobjCryptography.Encrypt(TextBoxWebPassword.Text))

            WriteValue(gstrINISection, "LegalCounsel365ClientId", TextBoxLegalCounsel365ClientId.Text)

            ' The client ID is stored plain in the NetDocuments section but encrypted here.
            WriteValue(gstrINISection, "NetdocumentsClientId", mobjCryptography.Encrypt(TextBoxNetDocumentsClientId.Text))
            WriteValue(gstrINISection, "NetdocumentsClientSecret", mobjCryptography.Encrypt(TextBoxNetDocumentsClientSecret.Text))


            WriteValue(gstrINISection, "DocumentExportPath", TextBoxDocumentExportFolder.Text)

            ' This choice comes from AppConfig, not a control, and is mirrored into gstrDEFAULTS.
            ' When it is False, UseLegacyADConnectionType is not written, so any earlier value in
            ' either section stays.
            If AppConfig.shouldUseWindowsAuthentication = True Then

                WriteValue(gstrINISection, "UseWindowsAuthenticationAsDefault", "True")
                WriteValue(gstrDEFAULTS, "UseWindowsAuthenticationAsDefault", "True")

                If AppConfig.useLegacyADConnectionType = True Then
                    WriteValue(gstrINISection, "UseLegacyADConnectionType", "True")
                    WriteValue(gstrDEFAULTS, "UseLegacyADConnectionType", "True")
                Else
                    WriteValue(gstrINISection, "UseLegacyADConnectionType", "False")
                    WriteValue(gstrDEFAULTS, "UseLegacyADConnectionType", "False")
                End If

            Else

                WriteValue(gstrINISection, "UseWindowsAuthenticationAsDefault", "False")
                WriteValue(gstrDEFAULTS, "UseWindowsAuthenticationAsDefault", "False")

            End If

            WriteValue(gstrINISection, "DistributionQueueFilePrefix", TextBoxDistributionQueueFilePrefix.Text)
            WriteValue(gstrINISection, "DocumentExportPath", TextBoxDocumentExportFolder.Text)

            WriteValue(gstrINISection, "DistributionQueuePrefix", TextBoxDistributionQueuePrefix.Text)

            ''''''''''''''''''''''''''''''''
            ' Job Queue
            ''''''''''''''''''''''''''''''''
            WriteValue(gstrINISection, "MultiDistributionQueueLockFilePrefix", TextBoxMultiDistributionQueueLockFilePrefix.Text)
            WriteValue(gstrINISection, "MultiDistributionQueuePrefix", TextBoxMultiDistributionQueuePrefix.Text)
            WriteValue(gstrINISection, "DocumentAssemblyJobQueuePrefix", TextBoxDocumentAssemblyJobQueuePrefix.Text)
            ' This one goes to the Filters section rather than gstrINISection.
            WriteValue("Filters", "DefaultMailJobType", DefaultJobTypeForNewMailboxesComboBox.Text)
            WriteValue(gstrINISection, "DocumentAssemblyBatchPrefix", TextBoxDocumentAssemblyBatchPrefix.Text)


            If CheckBoxShowDebugInfo.Checked = True Then

                WriteValue(gstrINISection, "DebugMode", "True")

            Else

                WriteValue(gstrINISection, "DebugMode", "False")

            End If

            ' If the value is "" then default to .45 seconds
            If TextBoxSpeechThrottle.Text = "" Then

                WriteValue(gstrINISection, "SpeechThrottle", ".45")

            Else

                ' Changed to accept values that end by a period
                If InStr(TextBoxSpeechThrottle.Text, ".") = Len(TextBoxSpeechThrottle.Text) Then

                    ' InStr gives the 1-based position of the first period, so this runs only when
                    ' that period is the last character. For example, 1. gives position 2 and
                    ' length 2 and becomes 1.45. Text such as 1.2, or text with no period
                    ' (position 0), is left alone. The text box is updated as well.
                    TextBoxSpeechThrottle.Text = TextBoxSpeechThrottle.Text & "45"

                End If

                WriteValue(gstrINISection, "SpeechThrottle", TextBoxSpeechThrottle.Text)

            End If

            If cboPhoneNumber.Text = "" Then

                WriteValue(gstrINISection, "TwilioPhoneNumber", "")

            Else

                ' Prepends +1 to the chosen or typed text, so 5550100 is stored as +15550100.
                WriteValue(gstrINISection, "TwilioPhoneNumber", "+1" & cboPhoneNumber.Text)

            End If

            WriteValue(gstrINISection, "S3Folder", TextBoxS3Folder.Text)
            WriteValue(gstrINISection, "S3Bucket", TextBoxS3Bucket.Text)

            SaveViewerSettings = True

        Catch ex As Exception

            ' The log line holds only the current time and the exception message, not which key
            ' failed.
            Call writeerror(Now & " - SetupForm (SaveSettings) - " & ex.Message)

            SaveViewerSettings = False

            Exit Function

        End Try

    End Function


End Class
