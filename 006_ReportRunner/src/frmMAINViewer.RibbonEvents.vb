' Handles the main viewer form's ribbon and menu events. It keeps the top ribbon strip sized
' beside the header, creates a desktop shortcut for the report in the selected tab, and filters
' the report list as search text changes. It also switches the interface language, opens log files
' and the data folder, launches the licensing shortcut, and stores reports in numbered
' FavoriteReport slots. The shortcut and favorites handlers read the selected tab's text through
' SelectedTabText, and only after it passes the gMinLengthOfSelectedTabText length check. Language
' changes write the app properties first and then reload the globals from the text files, so the
' globals pick up the new language.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Security.AccessControl
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Runtime.InteropServices
Imports CrystalDecisions.Windows.Forms
Imports System.Management
Imports System.ServiceProcess
Imports DevComponents.Editors
Imports DevComponents.Tree
Imports DevComponents.AdvTree
Imports Report_Runner.ExternalDataPropertiesFileDtls
Imports System.Xml.Serialization
Imports System.Security
Imports System.Net.Mail
Imports jn_Controls_Library_46
Imports System.DirectoryServices.AccountManagement
Imports Microsoft.Win32.Registry

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Form Resize"
    Private Sub frmMAINViewer_Resize(sender As Object, e As EventArgs)

        ' Only non-minimized states reposition the strip, so restoring or maximizing the form
        ' recomputes its size.
        If Me.WindowState <> FormWindowState.Minimized Then
            'above gets rid of plug in errors - 03-12-2019
            Call jnResizeLogo()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the strip filling the space right of the header. For example, a form width of 1200 and
    ''' a header width of 300 give a strip width of 900 and a Left of 1200 - 900 = 300, so the strip
    ''' starts where the header ends.
    ''' </summary>
    Private Sub jnResizeLogo()

        ' Form width minus header width
        RibbonStripTopAboveReportsTabEtc.Width = Me.Width - RibbonStripHeader.Width
        ' Position X right of the header
        RibbonStripTopAboveReportsTabEtc.Left = Me.Width - RibbonStripTopAboveReportsTabEtc.Width
        ' Position Y top
        RibbonStripTopAboveReportsTabEtc.Top = 0
        ' Matching the header's height keeps both strips the same height.
        RibbonStripTopAboveReportsTabEtc.Height = RibbonStripHeader.Height

    End Sub


#End Region

#Region "RIBBON EVENTS"

    '******************************************
    ' Added 03-18-2012
    Private Sub CreateShortcutOnDesktopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Nothing happens unless the selected tab's text is longer than
        ' gMinLengthOfSelectedTabText.
        If Len(TabControlForDataGridView.SelectedTab.Text) > gMinLengthOfSelectedTabText Then

            Dim strReportFileName As String = SelectedTabText()
            ' The path is built by plain concatenation, so gReportDirectory must already end with
            ' a path separator.
            Dim strReportDirectory As String = System.IO.Path.GetFullPath(gReportDirectory & strReportFileName)

            ' The warning and early exit happen only when both checks return 1; any other result
            ' from either check goes on to create the shortcut.
            If jnVerifyIsValidFileOrFolderName(strReportDirectory, "") = 1 Then
                If jnVerifyIsValidFileOrFolderName(strReportDirectory, strReportFileName) = 1 Then

                    MessageBox.Show("Invalid Name Selected For Shortcut Creation or The Shortcut Already Exists.")
                    Exit Sub

                End If

            End If


            ' Create The Shortcut
            If Not jnCreateShortcut(My.Computer.FileSystem.CurrentDirectory, "Report Runner.exe", strReportDirectory, strReportFileName) Then
                MessageBox.Show("Unable to create the shortcut.")
                Exit Sub
            End If

        End If

    End Sub
    '******************************************



    Private Sub TextBoxSearchForReport_TextChanged(sender As Object, e As EventArgs)

        If bViewerStartupComplete = True Then
            ' Uses Or, so clearing the box after a search still repopulates the list once, while
            ' an empty box with no earlier search does nothing.
            If Len(TextBoxSearchForReport.Text) <> 0 Or Len(strSearchForReport) <> 0 Then

                strSearchForReport = TextBoxSearchForReport.Text

                ' All resulting reports show in dgvReportList
                Call PopulateReportList(Me, Me, eSave)

                ' Set focus on dgvReportList
                Dim l As Boolean = dgvReportList.Focus()
            End If
        End If


    End Sub

    Private Sub ButtonLanguage_Click(sender As Object, e As EventArgs)

        ' The comparison ignores case and uses the English button text on frmChooseLanguage.
        Select Case LCase(strLanguageSelected)
            Case LCase(frmChooseLanguage.ButtonItemEnglish.Text)

                ' If this test fails, the Exit Sub below returns before frmChooseLanguage.Close,
                ' so the chooser stays open.
                If gDefaultLanguage_AddtlLanguage <> "ENGLISH" And gUse_AddtlLanguage = True Then

                    ' Spaces are removed and case is ignored, so "English " and "ENGLISH" match.
                    ' If the additional language already equals the English name, the additional
                    ' language is applied; otherwise English is applied.
                    If Replace(gAddtlLanguage, " ", "").ToUpper = Replace(jnGetAppProperties().gEnglishLanguage, " ", "").ToUpper Then
                        Call jnSetAppProperties(Replace(jnGetAppProperties().gAddtlLanguage, " ", "").ToUpper, jnGetAppProperties().gAddtlLanguage, False, gDefaultLanguage_AddtlLanguage)
                        ' Assign values from .txt file to globals
                        Call jnGetGlobalVarsFromTextFiles()
                        ' Both branches clear the stored selection and blank the button's text and
                        ' tooltip.
                        strLanguageSelected = "" ' empty variable
                        ButtonLanguage.Tooltip = strLanguageSelected
                        ButtonLanguage.Text = strLanguageSelected
                    Else
                        Call jnSetAppProperties(Replace(jnGetAppProperties().gEnglishLanguage, " ", "").ToUpper, jnGetAppProperties().gEnglishLanguage, False, gDefaultLanguage_AddtlLanguage)
                        ' Assign values from .txt file to globals
                        Call jnGetGlobalVarsFromTextFiles()
                        strLanguageSelected = "" ' empty variable
                        ButtonLanguage.Tooltip = strLanguageSelected
                        ButtonLanguage.Text = strLanguageSelected
                    End If

                Else
                    Exit Sub
                End If

            Case Else

                ' Any other choice applies the lowercased selection with True, but only when the
                ' default is ENGLISH and the additional language is enabled; otherwise the chooser
                ' just closes.
                If gDefaultLanguage_AddtlLanguage = "ENGLISH" And gUse_AddtlLanguage = True Then

                    Call jnSetAppProperties(LCase(strLanguageSelected), jnGetAppProperties().gAddtlLanguage, True, gDefaultLanguage_AddtlLanguage)

                    ' Assign values from .txt file to globals
                    Call jnGetGlobalVarsFromTextFiles()

                End If

        End Select


        ' Close form
        frmChooseLanguage.Close()


    End Sub

    Private Sub ButtonItemLast5LogFiles_Click(sender As Object, e As EventArgs)
        Call jnOpenLatest5LogFilesInNotepad(jnGetAppProperties().gAppLogFileFolder, "")
    End Sub

    Private Sub ButtonItemXREFLogFile_Click(sender As Object, e As EventArgs)

        Dim strLogFileFolder As String = ""
        ' Puts the customer into the {COMPANYLOGIN} placeholder of the admin folder path.
        strLogFileFolder = Replace(gBridaTorAdminFolder, "{COMPANYLOGIN}", gCustomer)

        If jnVerifyIsValidFileOrFolderName(strLogFileFolder, "") = 1 Then
            ' Then use Report_Runner App Data log file folder because gCustomer, DEV, or Fusion DB does not exist
            strLogFileFolder = jnGetAppProperties().gAppLogFileFolder
        End If

        ' Information for if reports copy to and from does not work
        ' Date.now on end of file so we know date and time xrf failed
        Dim strXREFLogFileName As String = Replace(gXREFLogFileName, ".json", "")
        ' Only today's file matches. For example, "XrefLog.json" becomes "XrefLog" plus
        ' today's date as the XREF log names it (yyyyMMdd, no path separators) plus ".json".
        Dim strXREFLogFile As String = jnCheckIfFileExists(strLogFileFolder, strXREFLogFileName & Date.Now.ToString("yyyyMMdd") & ".json", "")
        ' An empty result means no log file for today was found; otherwise the file opens in the
        ' application associated with it.
        If Not String.IsNullOrEmpty(strXREFLogFile) Then
            Process.Start(strXREFLogFile)
        Else
            MessageBox.Show("No XREF Log File.")
        End If

    End Sub

    Private Sub ButtonItemMireNiaDataFolder_Click(sender As Object, e As EventArgs)
        ' Open Folder In Windows Explorer
        ' Open the application that handles folder
        System.Diagnostics.Process.Start(jnGetAppProperties().gMireNiaFolder)

    End Sub

#Region "Licensing Shortcuts"

    Private Sub ButtonItemHelpLicensing_Click(sender As Object, e As EventArgs)
        ' Passes the licensing help shortcut name with True.
        Call jnLaunchAndConfirmExternalProgramLNK(gStrShortcutNameHelpLicensing, True)
    End Sub

#End Region

#End Region

#Region "Add Tree Node To The Favorites Treeview"

    Private Sub ButtonItemFavorites_Click(sender As Object, e As EventArgs)
        ' Move Report to Favorites Node
        Call MoveTreeNodeBetweenTreeViews(Me)
    End Sub

    Private Sub AddToFavoritesToolStripMenuItem_Click(sender As Object, e As EventArgs)

        If Len(TabControlForDataGridView.SelectedTab.Text) > gMinLengthOfSelectedTabText Then
            Dim strReportFileName As String = SelectedTabText()
            ' Call Sub To Add Report To Favorites
            Call jnAddReportToFavoritesList(strReportFileName)
        End If

    End Sub

    ''' <summary>
    ''' Stores the report in the first free numbered FavoriteReport slot. The search runs in two
    ''' passes over slots 1 to 100 and never checks for duplicates.
    ''' </summary>
    Private Sub jnAddReportToFavoritesList(ByVal strReportFileName As String)

        Dim strInputFile As String = ""
        Dim bFoundNoEntry As Boolean = False

        ' The first pass takes only keys that return FOUNDNOENTRY. For example, with slot 1 =
        ' "a.rpt", slot 2 = "" and slot 3 missing, the report goes to slot 3 and the empty slot 2
        ' is passed over.
        For x As Integer = 1 To 100
            strInputFile = jnGetReportPropertiesFromTxtFile("FavoriteReport" & Trim(CStr(x)))
            If strInputFile <> "FOUNDNOENTRY" Then
            Else
                bFoundNoEntry = True
                jnSaveReportPropertiesToTxtFile("FavoriteReport" & Trim(CStr(x)), strReportFileName)
                MessageBox.Show("Report Added To Custom Reports List.")
                Exit Sub
            End If
        Next

        If bFoundNoEntry = False Then
            ' The second pass also accepts empty values. If all 100 slots hold names, nothing is
            ' saved and no message appears.
            For x As Integer = 1 To 100
                strInputFile = jnGetReportPropertiesFromTxtFile("FavoriteReport" & Trim(CStr(x)))
                If strInputFile <> "FOUNDNOENTRY" And strInputFile <> "" Then
                    ' Loop Through and find the next available slot in the file
                Else
                    jnSaveReportPropertiesToTxtFile("FavoriteReport" & Trim(CStr(x)), strReportFileName)
                    MessageBox.Show("Report Added To Custom Reports List.")
                    Exit Sub
                End If
            Next
        End If

    End Sub

#End Region

End Class
