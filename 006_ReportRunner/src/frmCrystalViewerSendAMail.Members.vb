' The members of the send-a-mail window that its export and send code calls: the globals and log it reads, the
' attachment's export options and file checks, the address list file, the mail server choice, the stored mail
' settings, and the check before sending (the report exported as the attachment).
Imports System.IO
Imports CrystalDecisions.Shared

Partial Public Class frmCrystalViewerSendAMail

    ''' <summary>The mail servers the window sends through: the program's own server, or the stored mail settings.</summary>
    Friend Enum enumSendMailType
        [Default] = 0
        MireNia = 1
    End Enum

    ' The section of the program's registry settings that keeps the window's stored mail settings.
    Private Const strSendMailSettingsSection As String = "Viewer Mail"

#Region "Globals, log and messages"

    Private NotInheritable Class NameValueMap
        Friend Shared ReadOnly Property gAppSettingsFolder As String
            Get
                Return My.Application.gAppSettingsFolder
            End Get
        End Property
        Friend Shared ReadOnly Property gTempFolderUnique As String
            Get
                Return My.Application.gTempFolderUnique
            End Get
        End Property
    End Class

    Private NotInheritable Class LogIt
        Friend Shared Sub LogMessageEvent(ByVal strMessage As String)
            ReportRunner.jnJNRRLogFileUpdate(strMessage)
        End Sub
        Friend Shared Sub LoggerStackTraceEvent(ByVal strStack As String)
            ReportRunner.jnJNRRLogFileUpdate(strStack)
        End Sub
    End Class

    Private NotInheritable Class Logger
        Friend Shared Sub DotNetLogEvent(ByVal strStack As String)
            If ReportRunner.bDebugLogOn Then ReportRunner.jnJNRRLogFileUpdate(strStack)
        End Sub
    End Class

    Private NotInheritable Class myCryRptUtil
        Friend Shared ReadOnly Property GetCurrentStack As String
            Get
                Return Environment.StackTrace
            End Get
        End Property
    End Class

    Private NotInheritable Class jnLogging
        Friend Shared Sub WriteLog(ByVal strMessage As String)
            ReportRunner.jnJNRRLogFileUpdate(strMessage)
        End Sub
        Friend Shared Sub WriteLogValue(ByVal strName As String, ByVal strValue As String, ByVal bDebugOnly As Boolean)
            If bDebugOnly AndAlso Not ReportRunner.bDebugLogOn Then Exit Sub
            ReportRunner.jnJNRRLogFileUpdate(strName & strValue)
        End Sub
    End Class

    Private NotInheritable Class jnDialog
        Friend Shared Sub OKOnlyMsgBoxWarning(ByVal strMessage As String)
            MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub
    End Class

    Private NotInheritable Class jnMessageBox
        Friend Shared Sub Info(ByVal strMessage As String)
            MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
    End Class

#End Region

#Region "Files, lists and export options"

    Private NotInheritable Class FileIOExt
        Friend Shared Function ReadFromTextFileExt(ByVal strFileName As String) As String
            If Not File.Exists(strFileName) Then Return ""
            Return File.ReadAllText(strFileName)
        End Function
        Friend Shared Sub WriteToTextFileExt(ByVal strFileName As String, ByVal strText As String, ByVal bAppend As Boolean)
            If bAppend Then File.AppendAllText(strFileName, strText) Else File.WriteAllText(strFileName, strText)
        End Sub
    End Class

    Private NotInheritable Class FileManagementExt
        ''' <summary>True for a full file path whose folder and name hold no character a path can't hold.</summary>
        Friend Shared Function IsValidFilePathExt(ByVal strFileName As String) As Boolean
            If Trim(strFileName) = "" OrElse strFileName.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then Return False
            Dim strName As String = Path.GetFileName(strFileName)
            Return strName <> "" AndAlso strName.IndexOfAny(Path.GetInvalidFileNameChars()) < 0
        End Function
        Friend Shared Function FileOrDirExistsExt(ByVal strPath As String) As Boolean
            Return File.Exists(strPath) OrElse Directory.Exists(strPath)
        End Function
    End Class

    Private NotInheritable Class StringListExt
        Friend Shared Function jnGetStringListExt() As ArrayList
            Return New ArrayList()
        End Function
        Friend Shared Sub StringListAddStringExt(ByVal alList As ArrayList, ByVal strValue As String)
            alList.Add(strValue)
        End Sub
    End Class

    Private NotInheritable Class jnCRDialog
        Friend Shared Function SaveListToString(ByVal alList As ArrayList) As String
            Return String.Join(vbCrLf, alList.ToArray().Select(Function(oItem) Convert.ToString(oItem)))
        End Function
    End Class

    Private NotInheritable Class DiskFileDestinationOptionsExt
        Friend Shared ReadOnly Property DiskFileDestinationOptionsNewExt As DiskFileDestinationOptions
            Get
                Return New DiskFileDestinationOptions()
            End Get
        End Property
    End Class

    Private NotInheritable Class ExportOptionsExt
        Friend Shared ReadOnly Property ExportOptionsNewExt As ExportOptions
            Get
                Return New ExportOptions()
            End Get
        End Property
        ''' <summary>The format options of the attachment: CSV with quoted values, or tab-separated values without.</summary>
        Friend Shared Sub SetExportFormatOptionsExt(ByVal oReport As Object, ByVal oOptions As ExportOptions, ByVal strRequestedType As String)
            Select Case UCase(strRequestedType)
                Case "CSV"
                    oOptions.FormatOptions = New CharacterSeparatedValuesFormatOptions() With {.SeparatorText = ",", .Delimiter = """"}
                Case "TABSV"
                    oOptions.FormatOptions = New CharacterSeparatedValuesFormatOptions() With {.SeparatorText = vbTab, .Delimiter = ""}
            End Select
        End Sub
    End Class

    Private Shared Function FileNameOnlyExt(ByVal strFileName As String) As String
        Return Path.GetFileName(strFileName)
    End Function

    Private Shared Function NameOnlyNoExtLeftOfPeriodExt(ByVal strFileName As String) As String
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    ''' <summary>The name the exported report is attached under: logged with the mail.</summary>
    Private Sub SetFileToAttachToThePDFExt(ByVal strFileName As String)
        LogIt.LogMessageEvent("Attachment: " & strFileName)
    End Sub

#End Region

#Region "The window's start and the send"

    ''' <summary>
    ''' Starts the window on the report: the attachment named after it as a PDF, the subject its name, and the sender
    ''' the one of the last mail sent (SaveSendMailSettings), else the program's mail settings.
    ''' </summary>
    Private Sub InitializeFormEmailReport(ByVal oForm As frmCrystalViewerSendAMail, ByVal e As EventArgs)
        If Trim(TextBoxSubject.Text) = "" Then TextBoxSubject.Text = NameOnlyNoExtLeftOfPeriodExt(pstrReportFileName)
        TextBoxFromAddress.Text = Interaction.GetSetting(Application.ProductName, strSendMailSettingsSection, "FromAddress", jnMail.jnGetMailFromAddress())
        TextBoxFromName.Text = Interaction.GetSetting(Application.ProductName, strSendMailSettingsSection, "FromName", jnMail.jnGetMailFromName())
        RadioButtonPDF.Checked = True
        SetAttachmentExtension("PDF")
    End Sub

    ''' <summary>With several logon IDs kept, the attachment is named after the logon ID the report ran with.</summary>
    Private Sub DoFileSaveAsCreateMultipleIDsEmailExt()
        If Trim(jnCrystal.pCrystalID) <> "" Then TextBoxFileSaveAs.Text = Trim(jnCrystal.pCrystalID) & "_" & TextBoxFileSaveAs.Text
    End Sub

    ''' <summary>The secure-mail parameters of a report: none are kept by this program, so nothing is set up.</summary>
    Private Sub SetupClearSecureExt(ByVal oForm As frmCrystalViewerSendAMail)
        LogIt.LogMessageEvent("Secure mail parameters: none.")
    End Sub

    ''' <summary>The check before sending: the report is exported as the attachment, and the mail goes only when it was.</summary>
    Private Function ValidateSendMail() As Boolean
        Return DoTheExportBeforeMail()
    End Function

    ''' <summary>Keeps the sender and the mail server choice for the next mail.</summary>
    Private Function SaveSendMailSettings() As Boolean
        Interaction.SaveSetting(Application.ProductName, strSendMailSettingsSection, "FromAddress", Trim(TextBoxFromAddress.Text))
        Interaction.SaveSetting(Application.ProductName, strSendMailSettingsSection, "FromName", Trim(TextBoxFromName.Text))
        Interaction.SaveSetting(Application.ProductName, strSendMailSettingsSection, "MailType", CStr(ComboBoxEx_SendMailType.SelectedIndex))
        Return True
    End Function

    ''' <summary>The stored mail settings (server, ID, password) of the window's other mail server choice.</summary>
    Private NotInheritable Class jnUtility
        Friend Shared Function GetPassword(ByVal strName As String) As String
            Return Interaction.GetSetting(Application.ProductName, strSendMailSettingsSection, strName, "")
        End Function
        Friend Shared Sub Wait(ByVal dblSeconds As Double)
            jnFunctions.jnWait(dblSeconds)
        End Sub
    End Class

#End Region

End Class
