' Loads the options form's mail, print and Office settings from stored per-form values and fills
' two combo boxes with date-format choices. The mail loader reads each value, then applies
' application-name and permission rules that can force controls off. It then calls the controls'
' own event handlers so that the dependent controls match the loaded states. The date-format
' loaders only append resource strings.
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Security.Cryptography
Imports System.Text
Imports System.Speech.Synthesis
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports System.Web
Imports System.Drawing.Imaging
Imports Chilkat
Imports System.Data.SqlClient
Imports Singletons

Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods -- Private"
#Region "Methods (10) "

    ''' <summary>
    ''' Settings are read under this form's name in the "ResultsSettings" section. Any stored value
    ''' other than "0" counts as checked, so a missing key falls back to the default passed in.
    ''' </summary>
    Private Sub LoadViewerMailSettings()

        chkReportNameIsMailSubject.Checked = (GetSetting(Me.Name, "ResultsSettings", "ReportNameIsMailSubject", "1") <> "0")
        ' The default here is the Boolean True rather than a string. It converts to "True", which
        ' is not "0", so a missing key yields checked, like the "1" defaults.
        chkReportAttachmentIsPDF.Checked = (GetSetting(Me.Name, "ResultsSettings", "ReportAttachmentIsPDF", True) <> "0")
        LoadMailSignature()
        chkSaveMailMessagesInSentFolder.Checked = (GetSetting(Me.Name, "ResultsSettings", "SaveMailMessagesInSentFolder", "1") <> "0")
        chkAddSignatureAutomaticallyToNewWithSave.Checked = (GetSetting(Me.Name, "ResultsSettings", "AddSignatureAutomaticallyToNewWithSave", "1") <> "0")
        chkSilentPrint.Checked = (GetSetting(Me.Name, "ResultsSettings", "SilentPrint", "1") <> "0")
        chkPrintDialogAfter.Checked = (GetSetting(Me.Name, "ResultsSettings", "ShowPrintDialogAfterSilentPrint", "0") <> "0")
        ' The stored value is applied only when Office is present and the Excel installation
        ' number is at least 14.0. Otherwise the box keeps its designer state and is just
        ' disabled.
        If FUtilitySvr.OfficeIsInstalled AndAlso FUtilitySvr.GetExcelInstallationNumeric >= 14.0R Then
            chkKeepOfficeAlive.Checked = (GetSetting(Me.Name, "ResultsSettings", OfficeAliveKeyname, "0") <> "0")
        Else
            chkKeepOfficeAlive.Enabled = False
        End If
        ' For any application name other than "SSRS", the sent-folder and auto-signature options
        ' are turned off whatever was stored.
        If GetApplicationName(True) <> "SSRS" Then
            chkSaveMailMessagesInSentFolder.Checked = False
            chkSaveMailMessagesInSentFolder.Enabled = False
            chkAddSignatureAutomaticallyToNewWithSave.Checked = False
            chkAddSignatureAutomaticallyToNewWithSave.Enabled = False
        End If

        ' InStr returns 0 when "RunAutomation" is absent from the blacklist. Only then are the
        ' click handlers replayed to sync their dependent controls. If it is blacklisted, all
        ' automation options are forced off.
        If InStr(BlackListADPermissions, "RunAutomation") = 0 Then
            chkKeepOfficeAlive_Click(chkKeepOfficeAlive, New System.EventArgs())
            chkSaveMailMessagesInSentFolder_Click(chkSaveMailMessagesInSentFolder, New System.EventArgs())
            chkAddSignatureAutomaticallyToNewWithSave_Click(chkAddSignatureAutomaticallyToNewWithSave, New System.EventArgs())
            ' The signature info label is enabled only when both options are checked and both the
            ' signature title and the selected summary are non-blank.
            If chkAddSignatureAutomaticallyToNewWithSave.Checked AndAlso chkSaveMailMessagesInSentFolder.Checked AndAlso txtMailSignaturetitle.Text.Trim() <> "" AndAlso m_SelectedSignatureResumee.Trim() <> "" Then
                lblSignatureinfo.Enabled = True
            Else
                lblSignatureinfo.Enabled = False
            End If
        Else
            chkKeepOfficeAlive.Checked = False
            chkKeepOfficeAlive.Enabled = False
            chkSaveMailMessagesInSentFolder.Checked = False
            chkSaveMailMessagesInSentFolder.Enabled = False
            chkAddSignatureAutomaticallyToNewWithSave.Checked = False
            chkAddSignatureAutomaticallyToNewWithSave.Enabled = False
            lblSignatureinfo.Enabled = False
        End If

        ' Runs after all the checkbox states are set, so that the print-dialog control reflects
        ' the final silent-print value.
        chkSilentPrint_CheckedChanged(Me, New System.EventArgs())


        chkDoNotSavePDF.Checked = (GetSetting(Me.Name, "ResultsSettings", "DoNotSavePDF", "0") <> "0")

    End Sub

    ''' <summary>
    ''' Appends 21 resource strings in a fixed order, so each item's index follows this order. There
    ''' is no Clear, so calling it twice duplicates the entries.
    ''' </summary>
    Private Sub LoadDTFormatForDateTimeStamps()
        cmbDTStampShort.Items.Add(StringResources.GetString(499318))
        cmbDTStampShort.Items.Add(StringResources.GetString(499351))
        cmbDTStampShort.Items.Add(StringResources.GetString(499384))
        cmbDTStampShort.Items.Add(StringResources.GetString(499421))
        cmbDTStampShort.Items.Add(StringResources.GetString(499458))
        cmbDTStampShort.Items.Add(StringResources.GetString(499495))
        cmbDTStampShort.Items.Add(StringResources.GetString(499532))
        cmbDTStampShort.Items.Add(StringResources.GetString(499557))
        cmbDTStampShort.Items.Add(StringResources.GetString(499582))
        cmbDTStampShort.Items.Add(StringResources.GetString(499603))
        cmbDTStampShort.Items.Add(StringResources.GetString(499624))
        cmbDTStampShort.Items.Add(StringResources.GetString(499649))
        cmbDTStampShort.Items.Add(StringResources.GetString(499670))
        cmbDTStampShort.Items.Add(StringResources.GetString(499687))
        cmbDTStampShort.Items.Add(StringResources.GetString(499700))
        cmbDTStampShort.Items.Add(StringResources.GetString(499713))
        cmbDTStampShort.Items.Add(StringResources.GetString(499726))
        cmbDTStampShort.Items.Add(StringResources.GetString(499747))
        cmbDTStampShort.Items.Add(StringResources.GetString(499764))
        cmbDTStampShort.Items.Add(StringResources.GetString(499777))
        cmbDTStampShort.Items.Add(StringResources.GetString(499792))
    End Sub

    ''' <summary>
    ''' Appends two resource strings for the parse-format choice. There is no Clear, so calling it
    ''' again adds duplicates.
    ''' </summary>
    Private Sub LoadDTFormatForDateParsing()
        cmbDTParseShortDay.Items.Add(StringResources.GetString(490587))
        cmbDTParseShortDay.Items.Add(StringResources.GetString(499805))
    End Sub

#End Region
#End Region

End Class
