' The per-job runner that both run loops call (frmMAINBatch.RunButton.vb: jnRunJobReport, attended;
' ReportRunner_Props_and_Vars.vb: jnProcessJob, unattended): it runs one job (one row of the batch)
' through the report engine - logon, parameters, record selection - exports it to the job's format, delivers it to
' the job's destination (disk, mail, FTP), zips it where the batch asks, and hands back the status text the loops
' write into the row. True when the job ran; False with the reason in the status.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module ReportRunner

    ' The columns of a job that no hidden name covers, named after the job editor's fields (frmJob).
    Friend Const gc_strJobParameters As String = "Parameters"
    Friend Const gc_strJobLogonMode As String = "LogonMode"
    Friend Const gc_strJobLogonID As String = "LogonID"
    Friend Const gc_strJobLogonPassword As String = "LogonPassword"
    Friend Const gc_strJobCopies As String = "Copies"
    Friend Const gc_strJobFieldDelimiter As String = "FieldDelimiter"
    Friend Const gc_strJobTurnJobOff As String = "TurnJobOff"
    Friend Const gc_strJobKeepSavedData As String = "KeepSavedData"
    Friend Const gc_strJobNotification As String = "Notification"
    Friend Const gc_strJobSortOrder As String = "SortOrder"
    Friend Const gc_strJobFTPAddress As String = "FTPAddress"
    Friend Const gc_strJobFTPDirectory As String = "FTPDirectory"
    Friend Const gc_strJobFTPID As String = "FTPID"
    Friend Const gc_strJobFTPPassword As String = "FTPPassword"
    Friend Const gc_strJobArchiveOutput As String = "ArchiveOutput"
    Friend Const gc_strJobArchiveFormat As String = "ArchiveFormat"

    ' Logon modes of a job (the three choices of the job editor).
    Friend Const gc_strLogonSpecify As String = "Specify"
    Friend Const gc_strLogonUseGlobal As String = "UseGlobal"
    Friend Const gc_strLogonNotRequired As String = "NotRequired"

    ' The columns the batch code itself names (hidden names; the same ids always give the same column).
    Friend ReadOnly Property gc_strJobReportFile As String
        Get
            Return Singletons.StringResources.GetString(247565)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobFormat As String
        Get
            Return Singletons.StringResources.GetString(212462)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobDestinationType As String
        Get
            Return Singletons.StringResources.GetString(247594)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobDestination As String
        Get
            Return Singletons.StringResources.GetString(212367)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobRecordSelection As String
        Get
            Return Singletons.StringResources.GetString(456249)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobDescription As String
        Get
            Return Singletons.StringResources.GetString(116258)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobStatus As String
        Get
            Return Singletons.StringResources.GetString(455967)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobLastRun As String
        Get
            Return Singletons.StringResources.GetString(461392)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobGUID As String
        Get
            Return Singletons.StringResources.GetString(111163)
        End Get
    End Property
    Friend ReadOnly Property gc_strJobPosition As String
        Get
            Return Singletons.StringResources.GetString(233949)
        End Get
    End Property

    ''' <summary>Every column a job of a batch holds: the ones the batch code names and the job editor's fields.</summary>
    Friend Function jnBatchJobColumns() As String()
        Return {gc_strJobGUID, gc_strJobPosition, gc_strJobReportFile, gc_strJobFormat, gc_strJobDestinationType, gc_strJobDestination,
                gc_strJobRecordSelection, gc_strJobDescription, gc_strJobStatus, gc_strJobLastRun,
                Singletons.StringResources.GetString(469884), Singletons.StringResources.GetString(456209), Singletons.StringResources.GetString(456467),
                Singletons.StringResources.GetString(468619),
                gc_strJobParameters, gc_strJobLogonMode, gc_strJobLogonID, gc_strJobLogonPassword, gc_strJobCopies, gc_strJobFieldDelimiter,
                gc_strExcel_Sheet_Name, gc_strJobTurnJobOff, gc_strJobKeepSavedData, gc_strJobNotification, gc_strJobSortOrder,
                gc_strJobFTPAddress, gc_strJobFTPDirectory, gc_strJobFTPID, gc_strJobFTPPassword, gc_strJobArchiveOutput, gc_strJobArchiveFormat}
    End Function

    ''' <summary>A new, empty batch: the table of jobs with all its columns, named as the batch file names it.</summary>
    Friend Function jnNewBatchDataTable() As DataTable
        Dim dt As New DataTable("Job")
        For Each strColumn As String In jnBatchJobColumns()
            dt.Columns.Add(strColumn, GetType(String))
        Next
        Return dt
    End Function

    ''' <summary>Reads a batch file into its table of jobs; the columns a job holds are there even when the file
    ''' lacks them.</summary>
    Friend Function jnReadBatchFile(ByVal strBatchFileName As String) As DataTable
        Dim ds As New DataSet()
        ds.ReadXml(strBatchFileName)
        Dim dt As DataTable = If(ds.Tables.Count > 0, ds.Tables(0), jnNewBatchDataTable())
        ds.Tables.Remove(dt)
        For Each strColumn As String In jnBatchJobColumns()
            If Not dt.Columns.Contains(strColumn) Then dt.Columns.Add(strColumn, GetType(String))
        Next
        Return dt
    End Function

    ''' <summary>A job's value of a column, "" where the batch lacks the column or the value is empty.</summary>
    Friend Function jnJobValue(ByVal drJob As DataRow, ByVal strColumn As String) As String
        If drJob Is Nothing OrElse Not drJob.Table.Columns.Contains(strColumn) OrElse IsDBNull(drJob(strColumn)) Then Return ""
        Return Trim(CStr(drJob(strColumn)))
    End Function

    ''' <summary>The parameter values of a job: one "name=value" a line (or split by ";"); a range is "start..end".</summary>
    Friend Function jnParseJobParameters(ByVal strParameters As String) As List(Of KeyValuePair(Of String, String))
        Dim list As New List(Of KeyValuePair(Of String, String))
        For Each strItem As String In strParameters.Split(New String() {vbCrLf, vbLf, ";"}, StringSplitOptions.RemoveEmptyEntries)
            Dim position As Integer = strItem.IndexOf("="c)
            If position > 0 Then list.Add(New KeyValuePair(Of String, String)(strItem.Substring(0, position).Trim(), strItem.Substring(position + 1).Trim()))
        Next
        Return list
    End Function

    ''' <summary>The export format of a code, from the format table; Nothing for a code the table does not hold.</summary>
    Friend Function jnFindFormat(ByVal strCode As String) As Choice?
        If jnCrystalFormatTypes(52).Code Is Nothing Then jnLoadJNRRBStructures()
        For Each oChoice As Choice In jnCrystalFormatTypes
            If oChoice.Code IsNot Nothing AndAlso String.Equals(oChoice.Code, strCode, StringComparison.OrdinalIgnoreCase) Then Return oChoice
        Next
        Return Nothing
    End Function

    ''' <summary>The attended run's call: strSelection, when given, is the record selection for this run (a burst group).</summary>
    Friend Function jnRunJobReport(ByVal strBatchFileName As String, ByVal drJob As DataRow, ByRef strStatus As String, ByVal strCaller As String,
                                   ByVal bShowErrors As Boolean, ByVal strSelection As String, ByVal bIsANotification As Boolean,
                                   ByVal strTempFileName As String, ByVal bReadLastRecord As Boolean) As Boolean
        Return jnRunJob(strBatchFileName, drJob, strStatus, bShowErrors, strSelection, "", bIsANotification)
    End Function

    ''' <summary>The unattended run's call: strMailAddress, when given, is where this run's mail goes (a burst group).</summary>
    Friend Function jnProcessJob(ByVal strBatchFileName As String, ByVal drJob As DataRow, ByRef strStatus As String, ByVal strCaller As String,
                                 ByVal bShowErrors As Boolean, ByVal strMailAddress As String, ByVal bIsANotification As Boolean,
                                 ByVal strTempFileName As String, ByVal bReadLastRecord As Boolean) As Boolean
        Return jnRunJob(strBatchFileName, drJob, strStatus, bShowErrors, "", strMailAddress, bIsANotification)
    End Function

    ' The batch file of the job that runs (its <batch>.ini holds the batch's own settings, jnINIBatch.jnIniChk).
    Friend jnRunningBatchFileName As String = ""

    Private Function jnRunJob(ByVal strBatchFileName As String, ByVal drJob As DataRow, ByRef strStatus As String, ByVal bShowErrors As Boolean,
                              ByVal strSelectionOverride As String, ByVal strMailAddressOverride As String, ByVal bIsANotification As Boolean) As Boolean
        Dim rpt As ReportDocument = Nothing
        jnRunningBatchFileName = strBatchFileName
        Try
            If String.Equals(jnJobValue(drJob, gc_strJobTurnJobOff), "True", StringComparison.OrdinalIgnoreCase) Then
                strStatus = "Job turned off"
                Return True
            End If

            Dim strReportFile As String = jnJobValue(drJob, gc_strJobReportFile)
            If strReportFile = "" OrElse Not File.Exists(strReportFile) Then
                strStatus = "Report file not found: " & strReportFile
                Return jnJobFailed(strStatus, bShowErrors)
            End If
            Dim oFormat As Choice? = jnFindFormat(jnJobValue(drJob, gc_strJobFormat))
            If Not oFormat.HasValue Then
                strStatus = "Unknown output format: " & jnJobValue(drJob, gc_strJobFormat)
                Return jnJobFailed(strStatus, bShowErrors)
            End If

            jnJNRRLogFileUpdate("Running report " & strReportFile)
            rpt = New ReportDocument()
            rpt.Load(strReportFile, OpenReportMethod.OpenReportByDefault)

            ' Logon: the job's own ID and password, the global ones of the settings file, or none.
            Select Case jnJobValue(drJob, gc_strJobLogonMode)
                Case gc_strLogonSpecify
                    rpt.SetDatabaseLogon(jnJobValue(drJob, gc_strJobLogonID), jnJobValue(drJob, gc_strJobLogonPassword))
                Case gc_strLogonUseGlobal
                    rpt.SetDatabaseLogon(jnGetJNRRSetting("LOGON", "ID").Replace("~", ""), jnGetJNRRSettingDECRYPTED("LOGON", "Password").Replace("~", ""))
            End Select

            Dim intParameter As Integer = 0
            For Each oParameter As KeyValuePair(Of String, String) In jnParseJobParameters(jnJobValue(drJob, gc_strJobParameters))
                Dim position As Integer = oParameter.Value.IndexOf("..")
                Dim kind As ParameterValueKind = rpt.DataDefinition.ParameterFields(oParameter.Key).ParameterValueKind
                If position >= 0 Then
                    Dim oRange As New ParameterRangeValue()
                    oRange.StartValue = jnParameterOfKind(oParameter.Value.Substring(0, position), kind)
                    oRange.EndValue = jnParameterOfKind(oParameter.Value.Substring(position + 2), kind)
                    rpt.SetParameterValue(oParameter.Key, oRange)
                Else
                    rpt.SetParameterValue(oParameter.Key, jnParameterOfKind(oParameter.Value, kind))
                End If
                intParameter += 1
                If intParameter <= 30 Then jnSetParameterVariable(intParameter, oParameter.Value)
            Next

            Dim strSelection As String = If(strSelectionOverride <> "", strSelectionOverride, jnJobValue(drJob, gc_strJobRecordSelection))
            If strSelection <> "" Then rpt.DataDefinition.RecordSelectionFormula = strSelection

            ' Export into the temporary folder first; delivery then copies it where the job sends it.
            Dim strTempFolder As String = My.Application.gTempFolderUnique
            If strTempFolder = "" Then strTempFolder = Path.GetTempPath()
            Directory.CreateDirectory(strTempFolder)
            Dim strWhere As String = jnJobValue(drJob, gc_strJobDestination)
            Dim strExportFile As String = Path.Combine(strTempFolder, "M_" & jnJobOutputName(drJob, strReportFile, strWhere) & "." & oFormat.Value.Ext)
            If jnJobValue(drJob, gc_strJobFieldDelimiter) <> "" Then
                Dim oOptions As New ExportOptions()
                oOptions.ExportFormatType = oFormat.Value.crValue
                oOptions.ExportDestinationType = ExportDestinationType.DiskFile
                Dim oDisk As New DiskFileDestinationOptions()
                oDisk.DiskFileName = strExportFile
                oOptions.DestinationOptions = oDisk
                Dim oCharacter As New CharacterSeparatedValuesFormatOptions()
                oCharacter.SeparatorText = jnJobValue(drJob, gc_strJobFieldDelimiter)
                oOptions.FormatOptions = oCharacter
                rpt.Export(oOptions)
            Else
                rpt.ExportToDisk(oFormat.Value.crValue, strExportFile)
            End If

            ' Zip where the batch's settings ask for it for this kind of delivery.
            Dim strDestinationType As String = UCase(jnJobValue(drJob, gc_strJobDestinationType))
            Dim strDelivered As String = strExportFile
            If jnZipAskedFor(strBatchFileName, strDestinationType) Then strDelivered = jnZipFile(strExportFile)

            Select Case strDestinationType
                Case "DISK", ""
                    strDelivered = jnDeliverToDisk(strDelivered, strWhere)
                Case "EXCHANGE", "MICROSOFTMAIL", "LOTUSDOMINO", "SAPEMAIL"
                    jnDeliverByMail(strDelivered, If(strMailAddressOverride <> "", strMailAddressOverride, strWhere), jnJobValue(drJob, gc_strJobDescription), xFS.GetBaseName(strReportFile))
                Case "FTP", "FTPOUT"
                    jnDeliverByFTP(strDelivered, jnJobValue(drJob, gc_strJobFTPAddress), jnJobValue(drJob, gc_strJobFTPDirectory), jnJobValue(drJob, gc_strJobFTPID), jnJobValue(drJob, gc_strJobFTPPassword))
                Case Else
                    strStatus = "Destination not available here: " & strDestinationType
                    Return jnJobFailed(strStatus, bShowErrors)
            End Select

            jnRRBatchOutputFilesArrayList.Add(strDelivered)
            vOutputFile = strDelivered
            strStatus = "Ran OK: " & strDelivered
            jnJNRRLogFileUpdate(strStatus)
            Return True
        Catch ex As Exception
            strStatus = "Error: " & ex.Message
            Return jnJobFailed(strStatus, bShowErrors)
        Finally
            If rpt IsNot Nothing Then rpt.Close()
        End Try
    End Function

    ''' <summary>The name of a job's output, without extension: the file its destination names, else the report's name
    ''' with the job's description and its position, so that two jobs of one batch on one report (a clone keeps the
    ''' description) write two files.</summary>
    Private Function jnJobOutputName(ByVal drJob As DataRow, ByVal strReportFile As String, ByVal strWhere As String) As String
        If strWhere <> "" AndAlso Not Directory.Exists(strWhere) AndAlso Path.GetExtension(strWhere) <> "" Then Return Path.GetFileNameWithoutExtension(strWhere)
        Dim strJob As String = jnJobValue(drJob, gc_strJobDescription)
        strJob = If(strJob = "", "", strJob & "_") & jnJobValue(drJob, gc_strJobPosition)
        For Each chInvalid As Char In Path.GetInvalidFileNameChars()
            strJob = strJob.Replace(chInvalid, "_"c)
        Next
        Return xFS.GetBaseName(strReportFile) & If(strJob <> "", "_" & strJob, "")
    End Function

    ''' <summary>A job's parameter text as the kind of the report's parameter (number, date, boolean; else text).</summary>
    Private Function jnParameterOfKind(ByVal strValue As String, ByVal kind As ParameterValueKind) As Object
        Select Case kind
            Case ParameterValueKind.NumberParameter, ParameterValueKind.CurrencyParameter : Return CDec(Val(strValue))
            Case ParameterValueKind.DateParameter, ParameterValueKind.DateTimeParameter, ParameterValueKind.TimeParameter : Return CDate(strValue)
            Case ParameterValueKind.BooleanParameter : Return CBool(strValue)
            Case Else : Return strValue
        End Select
    End Function

    Private Function jnJobFailed(ByVal strStatus As String, ByVal bShowErrors As Boolean) As Boolean
        jnJNRRLogFileUpdate(gc_MSG_BOX_TITLE_ERROR_TEXT & ": " & strStatus)
        If bShowErrors Then jnFunctions.jnMsgBoxOKInformation(strStatus)
        Return False
    End Function

    ''' <summary>Sets vParm1 ... vParm30, the parameter values a job's variables read.</summary>
    Private Sub jnSetParameterVariable(ByVal intIndex As Integer, ByVal strValue As String)
        Select Case intIndex
            Case 1 : vParm1 = strValue
            Case 2 : vParm2 = strValue
            Case 3 : vParm3 = strValue
            Case 4 : vParm4 = strValue
            Case 5 : vParm5 = strValue
            Case 6 : vParm6 = strValue
            Case 7 : vParm7 = strValue
            Case 8 : vParm8 = strValue
            Case 9 : vParm9 = strValue
            Case 10 : vParm10 = strValue
            Case 11 : vParm11 = strValue
            Case 12 : vParm12 = strValue
            Case 13 : vParm13 = strValue
            Case 14 : vParm14 = strValue
            Case 15 : vParm15 = strValue
            Case 16 : vParm16 = strValue
            Case 17 : vParm17 = strValue
            Case 18 : vParm18 = strValue
            Case 19 : vParm19 = strValue
            Case 20 : vParm20 = strValue
            Case 21 : vParm21 = strValue
            Case 22 : vParm22 = strValue
            Case 23 : vParm23 = strValue
            Case 24 : vParm24 = strValue
            Case 25 : vParm25 = strValue
            Case 26 : vParm26 = strValue
            Case 27 : vParm27 = strValue
            Case 28 : vParm28 = strValue
            Case 29 : vParm29 = strValue
            Case 30 : vParm30 = strValue
        End Select
    End Sub

    ''' <summary>The batch's companion settings file asks to zip output sent to disk (ZipOnFILE), by mail (ZipOnMail) or
    ''' by FTP (ZipOnFTP).</summary>
    Private Function jnZipAskedFor(ByVal strBatchFileName As String, ByVal strDestinationType As String) As Boolean
        Select Case strDestinationType
            Case "FTP", "FTPOUT" : Return UCase(jnINICheckForZipOnFTP()) <> "FALSE"
            Case "DISK", "" : Return UCase(jnINICheckForZipOnFILE()) <> "FALSE"
            Case Else : Return UCase(jnINICheckForZipOnMail()) <> "FALSE"
        End Select
    End Function

    Private Function jnZipFile(ByVal strFile As String) As String
        Dim strZip As String = Path.ChangeExtension(strFile, ".zip")
        If File.Exists(strZip) Then File.Delete(strZip)
        Using oArchive As ZipArchive = ZipFile.Open(strZip, ZipArchiveMode.Create)
            oArchive.CreateEntryFromFile(strFile, Path.GetFileName(strFile))
        End Using
        Return strZip
    End Function

    ''' <summary>Copies the output into the destination: a folder (the file keeps its name, without the temporary
    ''' prefix) or a full file name.</summary>
    Private Function jnDeliverToDisk(ByVal strFile As String, ByVal strWhere As String) As String
        Dim strTarget As String
        If strWhere = "" Then
            strTarget = Path.Combine(Path.GetDirectoryName(strFile), Path.GetFileName(strFile).Substring(2))
        ElseIf Directory.Exists(strWhere) OrElse Path.GetExtension(strWhere) = "" Then
            Directory.CreateDirectory(strWhere)
            strTarget = Path.Combine(strWhere, Path.GetFileName(strFile).Substring(2))
        Else
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(strWhere)))
            strTarget = strWhere
        End If
        File.Copy(strFile, strTarget, True)
        Return strTarget
    End Function

    ''' <summary>Mails the output as an attachment through the SMTP server of the settings file.</summary>
    Private Sub jnDeliverByMail(ByVal strFile As String, ByVal strTo As String, ByVal strSubject As String, ByVal strReportName As String)
        If strTo = "" Then Throw New InvalidOperationException("No mail address")
        Dim strServer As String = jnGetJNRRSetting("SMTP", "SMTPServer").Replace("~", "")
        Dim strPort As String = jnGetJNRRSetting("SMTP", "Port").Replace("~", "")
        Dim strFrom As String = jnGetJNRRSetting("SMTP", "From").Replace("~", "")
        If strServer = "" Then Throw New InvalidOperationException("No SMTP server in the settings")
        If strFrom = "" Then strFrom = "reportrunner@" & strServer
        Using oClient As New SmtpClient(strServer, If(IsNumeric(strPort), CInt(strPort), 25))
            Dim strUser As String = jnGetJNRRSetting("SMTP", "SMTPUserName").Replace("~", "")
            If strUser <> "" Then oClient.Credentials = New NetworkCredential(strUser, jnGetJNRRSettingDECRYPTED("SMTP", "SMTPPassword").Replace("~", ""))
            Using oMessage As New MailMessage(strFrom, strTo.Replace(";", ","))
                oMessage.Subject = If(strSubject <> "", strSubject, strReportName)
                oMessage.Body = strReportName
                oMessage.Attachments.Add(New Attachment(strFile))
                oClient.Send(oMessage)
            End Using
        End Using
    End Sub

    ''' <summary>Sends the batch's queued mail (jnSendTheMail): the HTML text to the last mail destination, with the files of
    ''' the mail's attachment list and of the attachments folder attached (the folder emptied afterwards when asked); strResult tells what happened.</summary>
    Friend Function jnSendMail(Optional ByVal strMailType As String = "", Optional ByVal strHTMLText As String = "", Optional ByVal strFrom As String = "",
                               Optional ByVal strFromName As String = "", Optional ByVal bIsHTML As Boolean = True, Optional ByVal bClearAttachmentsFolder As Boolean = False,
                               Optional ByRef strResult As String = "", Optional ByVal strAttachmentsFolder As String = "", Optional ByVal bAllowAbort As Boolean = True) As Boolean
        Try
            If Trim(strLastMailDestination) = "" Then Throw New InvalidOperationException("No mail address")
            Dim strServer As String = jnGetJNRRSetting("SMTP", "SMTPServer").Replace("~", "")
            Dim strPort As String = jnGetJNRRSetting("SMTP", "Port").Replace("~", "")
            If strServer = "" Then Throw New InvalidOperationException("No SMTP server in the settings")
            If strFrom = "" Then strFrom = jnGetJNRRSetting("SMTP", "From").Replace("~", "")
            If strFrom = "" Then strFrom = "reportrunner@" & strServer
            Using oClient As New SmtpClient(strServer, If(IsNumeric(strPort), CInt(strPort), 25))
                Dim strUser As String = jnGetJNRRSetting("SMTP", "SMTPUserName").Replace("~", "")
                If strUser <> "" Then oClient.Credentials = New NetworkCredential(strUser, jnGetJNRRSettingDECRYPTED("SMTP", "SMTPPassword").Replace("~", ""))
                Using oMessage As New MailMessage(New MailAddress(strFrom, strFromName), New MailAddress(strLastMailDestination.Split(";"c, ","c)(0).Trim()))
                    oMessage.IsBodyHtml = bIsHTML
                    oMessage.Body = strHTMLText
                    oMessage.Subject = strMailType
                    For Each oFile As Object In jnMail.strMailArrayListFileAttachments
                        If File.Exists(CStr(oFile)) Then oMessage.Attachments.Add(New Attachment(CStr(oFile)))
                    Next
                    If Directory.Exists(strAttachmentsFolder) Then
                        For Each strFile As String In Directory.GetFiles(strAttachmentsFolder)
                            oMessage.Attachments.Add(New Attachment(strFile))
                        Next
                    End If
                    oClient.Send(oMessage)
                End Using
            End Using
            If bClearAttachmentsFolder AndAlso Directory.Exists(strAttachmentsFolder) Then
                For Each strFile As String In Directory.GetFiles(strAttachmentsFolder)
                    File.Delete(strFile)
                Next
            End If
            strResult = "Sent"
            Return True
        Catch ex As Exception
            strResult = ex.Message
            jnJNRRLogFileUpdate("jnSendMail: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Uploads the output to the job's FTP server and folder.</summary>
    Friend Sub jnDeliverByFTP(ByVal strFile As String, ByVal strAddress As String, ByVal strDirectory As String, ByVal strID As String, ByVal strPassword As String)
        If strAddress = "" Then Throw New InvalidOperationException("No FTP address")
        Dim strUri As String = If(strAddress.Contains("://"), strAddress, "ftp://" & strAddress).TrimEnd("/"c)
        If strDirectory <> "" Then strUri &= "/" & strDirectory.Trim("/"c)
        Dim oRequest As FtpWebRequest = CType(WebRequest.Create(strUri & "/" & Path.GetFileName(strFile)), FtpWebRequest)
        oRequest.Method = WebRequestMethods.Ftp.UploadFile
        If strID <> "" Then oRequest.Credentials = New NetworkCredential(strID, strPassword)
        Dim bytes As Byte() = File.ReadAllBytes(strFile)
        Using oStream As Stream = oRequest.GetRequestStream()
            oStream.Write(bytes, 0, bytes.Length)
        End Using
        oRequest.GetResponse().Close()
    End Sub

End Module
