' Lets an administrator edit the SQL Server connection string, schema owner and users-file text,
' then test the connection, create the storage tables, save encrypted copies of the settings, or
' push the reports and users XML into the database. The text boxes are the shared state: Load
' fills them from the registry and the users file, and every button reads them back through
' fnctDecrypt when it builds a fresh jnClassReportRunnerEVToSQL. Each SQL action runs in the same
' order: set _ConnectionString and _DatabaseOwner, call IsConnected, check _IsConnected and
' _LastReturnCode, do the work, then Disconnect. The import rewrites both XML files through
' DataTables into intermediate files, posts their text, and deletes those files unless a
' connection or post reported a failure.
#Region "Namespaces to include"
Imports System.Data.SqlClient
Imports System.Xml
Imports System.IO
Imports System.Collections

Imports sqlFactory

#End Region

Public Class frmMireNiaAdminConfigureSQL

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Shows the users file as raw text so it can be edited and later encrypted, and loads the
    ''' connection string and schema owner from the registry, passing a placeholder default for
    ''' values that are not there.
    ''' </summary>
    Private Sub frmMireNiaAdminConfigureSQL_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.TextBoxEVIniData.Text = GetFileRawText(EVClass1.GetEVClass.gViewerEnterpriseUsersFile)

        Me.Text = "NetInsight Enterprise Viewer: " & gLanguage.Read("opencmd25", "Open Command")

        Me.TextBoxConnectionString.Text = fnctGetRegistryValue(REGISTRY_BASE_JEFFQL, REGISTRY_VALUE_WIN_CONNECTIONSTRING, REGISTRY_VALUE_WIN_CONNECTIONSTRING_NONE, True)
        ' Only the Else branch acts: when the decrypted value equals the placeholder, the box is
        ' blanked, so an unset connection shows as empty rather than as the placeholder text.
        If IsEqual(fnctDecrypt(Me.TextBoxConnectionString.Text), REGISTRY_VALUE_WIN_CONNECTIONSTRING_NONE) = False Then
        Else
            Me.TextBoxConnectionString.Text = ""
        End If
        ' The same placeholder check is applied to the schema owner, using its own default
        ' constant.
        Me.TextBoxDBOSchema.Text = fnctGetRegistryValue(REGISTRY_BASE_JEFFQL, REGISTRY_VALUE_WIN_CONNECTIONSCHEMA, REGISTRY_VALUE_WIN_CONNECTIONSCHEMA_DEFAULT, True)
        If IsEqual(fnctDecrypt(Me.TextBoxDBOSchema.Text), REGISTRY_VALUE_WIN_CONNECTIONSCHEMA_DEFAULT) = False Then
        Else
            Me.TextBoxDBOSchema.Text = ""
        End If

        If IsConnectionValidForEnterpriseSQLMode(Me.TextBoxConnectionString.Text) = True Then
        End If

    End Sub

    ''' <summary>
    ''' Builds the main tables only after the connection check passes; each failure path shows
    ''' _LastErrorMessage from whichever step set it.
    ''' </summary>
    Private Sub JnButtonCreateTables_Click(sender As Object, e As EventArgs) Handles JnButtonCreateTables.Click

        Dim lClassSQL As New jnClassReportRunnerEVToSQL

        lClassSQL._ConnectionString = fnctDecrypt(Me.TextBoxConnectionString.Text)
        lClassSQL._DatabaseOwner = fnctDecrypt(Me.TextBoxDBOSchema.Text)
        Call lClassSQL.IsConnected()

        ' Both flags must hold, because a connection attempt can leave a nonzero return code.
        If lClassSQL._IsConnected And lClassSQL._LastReturnCode = 0 Then

            Call lClassSQL.BuildSQLSchemaMainEVTables()

            If lClassSQL._LastReturnCode = 0 Then

                MsgBox("Persistent storage version for NetInsight Enterprise Viewer, configured")

            Else

                MsgBox(lClassSQL._LastErrorMessage)

            End If

            ' Disconnect is called only in the branch where the connection succeeded.
            lClassSQL.Disconnect()

        Else

            MsgBox(lClassSQL._LastErrorMessage)

        End If

        lClassSQL = Nothing

    End Sub

    ''' <summary>
    ''' Shows the decrypted connection string in the notice first, then saves encrypted copies of
    ''' the connection string and schema owner to the registry.
    ''' </summary>
    Private Sub JnButtonEncryptConnection_Click(sender As Object, e As EventArgs) Handles JnButtonEncryptConnection.Click

        Me.ShowMessageBoxInformational(cstrPleaseSaveConfiguration & vbCrLf & vbCrLf & fnctDecrypt(Me.TextBoxConnectionString.Text), ProductNameEnterPriseEdition & " - " & gLanguage.Read("pleasenote", "Please note"))

        Call fnctSetRegistryValue(REGISTRY_BASE_JEFFQL, REGISTRY_VALUE_WIN_CONNECTIONSTRING, fnctEncrypt(Me.TextBoxConnectionString.Text))
        Call fnctSetRegistryValue(REGISTRY_BASE_JEFFQL, REGISTRY_VALUE_WIN_CONNECTIONSCHEMA, fnctEncrypt(Me.TextBoxDBOSchema.Text))

        ' The encrypted users text goes to a sibling file with ".ENCRYPTED" appended, for example
        ' users.xml becomes users.xml.ENCRYPTED, and the original users file is left unchanged.
        Call WriteFileFromContentString(EVClass1.GetEVClass.gViewerEnterpriseUsersFile & ".ENCRYPTED", fnctEncrypt(Me.TextBoxEVIniData.Text), False, True)

        Call WriteFileFromContentString(EVClass1.GetEVClass.gViewerEnterpriseUsersFile & ".ENCRYPTED", fnctEncrypt(Me.TextBoxEVIniData.Text), False, True)

    End Sub

    ''' <summary>
    ''' Runs only the connection check and reports the result; no schema or data is touched.
    ''' </summary>
    Private Sub JnButtonTestSQLConnectionString_Click(sender As Object, e As EventArgs) Handles JnButtonTestSQLConnectionString.Click

        My.Forms.frmPleaseWait.LabelMessage.Text = "Testing the SQL Server connection, please wait..."
        My.Forms.frmPleaseWait.Show(Me)

        Dim lClassSQL As New jnClassReportRunnerEVToSQL

        lClassSQL._ConnectionString = fnctDecrypt(Me.TextBoxConnectionString.Text)
        lClassSQL._DatabaseOwner = fnctDecrypt(Me.TextBoxDBOSchema.Text)
        Call lClassSQL.IsConnected()

        ' The wait form is closed and disposed before any message box, whichever result
        ' IsConnected gave, so it never stays over the result.
        My.Forms.frmPleaseWait.Close()
        My.Forms.frmPleaseWait.Dispose()

        If lClassSQL._IsConnected And lClassSQL._LastReturnCode = 0 Then

            MsgBox("Connected to SQL Server OK")

            Call lClassSQL.Disconnect()

        Else

            MsgBox(lClassSQL._LastErrorMessage)

        End If

        lClassSQL = Nothing

    End Sub

    ''' <summary>
    ''' Both source files must exist before any file is written or any connection is opened; a
    ''' missing one ends the import with a message.
    ''' </summary>
    Private Sub JnButtonImportData_Click(sender As Object, e As EventArgs) Handles JnButtonImportData.Click

        If FileExists(EVClass1.GetEVClass.gViewerEnterpriseReportsFile, True, Me.ShowMessageBoxQuestion) = False Then
            MsgBox("Not sure where enterprise reports file is setup")

            Exit Sub

        End If

        If FileExists(EVClass1.GetEVClass.gViewerEnterpriseUsersFile, True, Me.ShowMessageBoxQuestion) = False Then
            MsgBox("Not sure where enterprise users file is setup")

            Exit Sub

        End If

        Dim lViewOnlyMode As Boolean = False


        Call WriteLineToActivityLog("Read XML Files - NOT SURE STARTED")
        ' GetAttFilePath gives the paths of the intermediate copies; these copies, not the source
        ' files, are what gets posted and later deleted.
        Dim lEVFile As String = GetAttFilePath((EVClass1.GetEVClass.gViewerEnterpriseReportsFile))
        Dim lUsersFile As String = GetAttFilePath((EVClass1.GetEVClass.gViewerEnterpriseUsersFile))

        Dim lEVDoc As New DataTable
        ' The reports file is read with both flags true, while the users file below is read with
        ' the second flag false.
        lEVDoc = GetDataTableFromXMLFile(EVClass1.GetEVClass.gViewerEnterpriseReportsFile, IsTrue(cstrASTRUE), IsTrue(cstrASTRUE))

        ' A failed write is only logged, so the text read back later is whatever is already at
        ' that path.
        Try
            Dim lEVWriter As New XmlTextWriter(lEVFile, System.Text.Encoding.UTF8)
            lEVWriter.Formatting = Formatting.Indented
            lEVWriter.Namespaces = True

            lEVDoc.WriteXml(lEVWriter)
            lEVWriter.Close()

        Catch e1 As Exception
            Call WriteLineToActivityLog("Read XML Files - Unable to save EV Doc " & lEVFile & " [" & e1.ToString & "]")

            Call DoNothing()

        End Try

        Call WriteLineToActivityLog("Read XML Files - EV Doc Loaded")

        Dim lUsersDoc As New DataTable
        lUsersDoc = GetDataTableFromXMLFile(EVClass1.GetEVClass.gViewerEnterpriseUsersFile, IsTrue(cstrASTRUE), IsTrue(cstrASFALSE))

        Try
            Dim lUsersWriter = New XmlTextWriter(lUsersFile, System.Text.Encoding.UTF8)
            lUsersWriter.Formatting = Formatting.Indented
            lUsersWriter.Namespaces = True

            lUsersDoc.WriteXml(lUsersWriter)
            lUsersWriter.Close()

        Catch e2 As Exception
            Call WriteLineToActivityLog("Read XML Files - Unable to save DB " & lUsersFile & " [" & e2.ToString & "]")

            Call DoNothing()

        End Try

        ' Both documents are posted as the text of the rewritten intermediate files.
        Dim lDoc As String = GetAttFileText(lEVFile)
        Dim lUsersDocumentString As String = GetAttFileText(lUsersFile)

        Call WriteLineToActivityLog("Read XML Files - EV Doc Loaded")

        Call WriteLineToActivityLog("Post XML to SQL server")

        Dim lClassSQL As New jnClassReportRunnerEVToSQL

        lClassSQL._ConnectionString = fnctDecrypt(Me.TextBoxConnectionString.Text)
        lClassSQL._DatabaseOwner = fnctDecrypt(Me.TextBoxDBOSchema.Text)

        ' IsConnected is used here for its return value instead of checking _IsConnected
        ' afterwards.
        If lClassSQL.IsConnected = True Then
            Call WriteLineToActivityLog("Post Ent Viewer Doc Success")

            ' oXMLFile is reused for both posts, so all three fields are set again before each
            ' save.
            lClassSQL.oXMLFile.XMLUserID = lClassSQL.jnCurrentUserID
            lClassSQL.oXMLFile.XMLData = lDoc
            lClassSQL.oXMLFile.XMLDateTimeUpdated = DateFormatDateTime(Now, EVClass1.GetEVClass.gGlobalMonitoringDateTimeFormat)

            ' A nonzero return code, whatever the result, sets lViewOnlyMode, which keeps the
            ' intermediate XML files on disk.
            If lClassSQL.SaveEnterpriseViewerXMLDocument("SRC_OBJ_XML_RAW") = True Then
                If (lClassSQL._LastReturnCode = 0) Then
                    Call WriteLineToActivityLog("Post EV XML OK")

                Else
                    Call WriteLineToActivityLog("Failed to post Enterprise Viewer Document [" & lClassSQL._LastErrorMessage & "]")

                    lViewOnlyMode = True

                End If

            ElseIf lClassSQL._LastReturnCode <> 0 Then
                Call WriteLineToActivityLog("Failed to post Enterprise Viewer Document [" & lClassSQL._LastErrorMessage & "]")

                lViewOnlyMode = True

            End If

            Call WriteLineToActivityLog("Post Ent Viewer Users Doc Success")

            lClassSQL.oXMLFile.XMLUserID = lClassSQL.jnCurrentUserID
            lClassSQL.oXMLFile.XMLData = lUsersDocumentString
            lClassSQL.oXMLFile.XMLDateTimeUpdated = DateFormatDateTime(Now, EVClass1.GetEVClass.gGlobalMonitoringDateTimeFormat)

            ' The users document is stored under the CFG key, while the reports document above
            ' went under the SRC key.
            If lClassSQL.SaveEnterpriseViewerXMLDocument("CFG_OBJ_XML_RAW") = True Then
                If (lClassSQL._LastReturnCode = 0) Then
                    Call WriteLineToActivityLog("Post EV XML OK")

                Else
                    Call WriteLineToActivityLog("Failed to post Enterprise Viewer Document [" & lClassSQL._LastErrorMessage & "]")

                    lViewOnlyMode = True

                End If

            ElseIf lClassSQL._LastReturnCode <> 0 Then
                Call WriteLineToActivityLog("Failed to post Enterprise Viewer Document [" & lClassSQL._LastErrorMessage & "]")

                lViewOnlyMode = True

            End If

            Call WriteLineToActivityLog("Post Ent Viewer Users Doc Success")

            Call WriteLineToActivityLog("Build Structures")

            Call lClassSQL.Disconnect()

        Else
            ' A failed connection also keeps the intermediate files, since nothing was posted.
            Call WriteLineToActivityLog("Failed to post Enterprise Viewer Document [" & lClassSQL._LastErrorMessage & "]")
            lViewOnlyMode = True

        End If

        lClassSQL = Nothing

        ' The intermediate files are deleted only when the connection and both posts left
        ' lViewOnlyMode false.
        If lViewOnlyMode = False Then
            Call WriteLineToActivityLog("Delete XML files wh. aren't needed now")
            Call DeleteFile(lEVFile)
            Call DeleteFile(lUsersFile)
        End If

    End Sub

End Class
