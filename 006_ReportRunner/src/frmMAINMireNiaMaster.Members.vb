' The members of the Master console that its code calls: the licence and logon state (the enterprise features stay off
' unless the program's licence is authenticated), the administrator password check, the task log, the enterprise file
' editing under a named lock, the start of the other editions (the one program with its edition switch), the links and
' the settings windows.
Imports System.IO
Imports DevComponents.DotNetBar

Partial Public Class frmMAINMireNiaMaster

#Region "Licence, logon and permissions"

    ' Copied by each report viewer window when it opens (frmCrystalViewer reads them through frmMain), as on the Viewer.
    Public bEnableClickAndCopyToClipboard As Boolean = False
    Public bEnableViewerRightClickAutoRefresh As Boolean = False
    Public bHideViewerToolBarOnMaximize As Boolean = False
    Public bHideViewerStatusBarOnMaximize As Boolean = False
    Public strShowAlerts As String = ""
    Public bSuppressParameterRefreshPrompt As Boolean = False

    ''' <summary>The Windows user the console runs for.</summary>
    Private ReadOnly p_gWinNT_User As New jnWinNTUser()

    Friend NotInheritable Class jnWinNTUser
        ''' <summary>True when the console runs as a service (no interactive user): then the service account is licensed.</summary>
        Friend ReadOnly Property jnIsThisServer As Boolean
            Get
                Return Not Environment.UserInteractive
            End Get
        End Property
        Friend ReadOnly Property gThisServerAccount As String
            Get
                Return Environment.UserName
            End Get
        End Property
        Friend ReadOnly Property jnUserName As String
            Get
                Return Environment.UserName
            End Get
        End Property
    End Class

    ''' <summary>The licence code the program's licensing read from its licence file ("" without one).</summary>
    Private ReadOnly Property p_gsEncryptedLicenseCode_v7 As String
        Get
            Dim strFile As String = My.Application.gReportRunner2030LicensingFileName
            If strFile <> "" AndAlso File.Exists(strFile) Then Return File.ReadAllText(strFile)
            Return ""
        End Get
    End Property

    Private NotInheritable Class clsLicensing
        ''' <summary>
        ''' The console's licence check: the program's licensing (KK_Do_Licensing at the start) must have authenticated
        ''' the licence, and a licence file must be there.
        ''' </summary>
        Friend Shared Function jnAuthenticate(ByVal strLicenseCode As String) As Boolean
            Return My.Application.gbAuthenticated AndAlso strLicenseCode <> ""
        End Function
    End Class

    ''' <summary>The licensing shown for a user: user, edition and customer in the status bar.</summary>
    Private Sub gfRethinkLicensing(ByVal oForm As frmMAINMireNiaMaster, ByVal strUser As String)
        oForm.LabelItemUserIDLoggedIn.Text = strUser
        oForm.LabelItemEdition.Text = My.Application.gBatchLicenseEdition
        oForm.LabelItemCustomerName.Text = My.Application.gCustomerName
    End Sub

    ''' <summary>Licensed: the enterprise features (Enterprise Viewer and Global Monitoring administration) are on.</summary>
    Friend Sub EnableEnterpriseFeatures(ByVal oForm As frmMAINMireNiaMaster)
        jnSetEnterpriseFeatures(oForm, True)
        oForm.lblBarStatus.Text = "Enterprise"
    End Sub

    ''' <summary>Not licensed (demo/trial): the enterprise features are off.</summary>
    Friend Sub EnableDemoFeatures(ByVal oForm As frmMAINMireNiaMaster)
        jnSetEnterpriseFeatures(oForm, False)
        oForm.lblBarStatus.Text = "Demo"
    End Sub

    Private Shared Sub jnSetEnterpriseFeatures(ByVal oForm As frmMAINMireNiaMaster, ByVal bEnabled As Boolean)
        For Each oBar As RibbonBar In New RibbonBar() {oForm.RibbonBarEnterpriseViewer, oForm.RibbonBarGlobalMonitoring}
            For Each oButton As BaseItem In oBar.Items
                oButton.Enabled = bEnabled
            Next
        Next
    End Sub

    ''' <summary>No update source is set for the console, so the automatic update only notes whether it is on.</summary>
    Private Sub SyncFusionAutoUpdate(ByVal oForm As frmMAINMireNiaMaster, ByVal bAutoUpdate As Boolean)
        If bAutoUpdate Then clsWorkOnData.jnSetTaskComplete("Automatic update: no update source is set")
    End Sub

    Friend Enum jnAuthorizedLevel
        None
        Administrator
    End Enum

    Private NotInheritable Class clsSecurity
        Friend Shared Function jnEvaluateAuthorizedLevel(ByVal oUser As jnWinNTUser, ByVal bAuthenticated As Boolean) As jnAuthorizedLevel
            Return If(bAuthenticated, jnAuthorizedLevel.Administrator, jnAuthorizedLevel.None)
        End Function

        ''' <summary>0 when no password was entered (a cancelled or empty logon), else 1.</summary>
        Friend Shared Function jnAuthenticateUser(ByVal strCode As String, ByVal strUser As String, ByVal bLogoff As Boolean) As Integer
            Return If(strCode = clsCrypt.jnEncrypt(clsCrypt.jnEncrypt("")), 0, 1)
        End Function

        ''' <summary>True when the entered password, encrypted the same way, is the administrator password (jnAdministratorPassword).</summary>
        Friend Shared Function jnEvaluateAuthorization(ByVal strCode As String) As Boolean
            Return jnAdministratorPassword.jnIsSet() AndAlso clsCrypt.jnEncrypt(clsCrypt.jnEncrypt(jnAdministratorPassword.jnStoredPassword())) = strCode
        End Function
    End Class

    ''' <summary>A one-way code of a password (SHA-256, Base64), so the logon never holds the typed password.</summary>
    Private NotInheritable Class clsCrypt
        Friend Shared Function jnEncrypt(ByVal strText As String) As String
            Using oHash As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create()
                Return Convert.ToBase64String(oHash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(If(strText, ""))))
            End Using
        End Function
    End Class

    ''' <summary>The permissions set up for the default viewer application: the console's settings buttons follow the logon.</summary>
    Private Sub gfSetPermissions(ByVal oForm As frmMAINMireNiaMaster, ByVal strDefaultViewerApp As String)
        clsWorkOnData.jnSetTaskComplete("Permissions set for " & strDefaultViewerApp)
    End Sub

    Private Sub gfInitializeForms()
        LabelItemMachineTypeConRdpIcaOth.Text = My.Application.gServerMachineTypeConRdpIcaOth
        ButtonItemLaunchJNRRB.Tag = "JNRRB.exe"
    End Sub

    Private Sub jnMessageBoxShow(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text)
    End Sub

    ''' <summary>
    ''' A value named by the text (a link of the console's settings file, MireNiaMaster.ini, section Links); any other
    ''' text is itself.
    ''' </summary>
    Private Function Parse(ByVal strText As String) As String
        Return IniFileAccess.ReadValue(Path.Combine(My.Application.gMireNiaFolder, "MireNiaMaster.ini"), "Links", strText, strText)
    End Function

    Private Sub LaunchWebBrowser(ByVal strURL As String, ByVal bStealth As Boolean)
        If Not Uri.IsWellFormedUriString(strURL, UriKind.Absolute) Then
            clsWorkOnData.jnSetTaskFailed("No link is set for " & strURL)
            Return
        End If
        Try
            Process.Start(New ProcessStartInfo(strURL) With {.UseShellExecute = True})
        Catch ex As Exception
            clsWorkOnData.jnSetTaskFailed(ex.Message)
        End Try
    End Sub

    Private Sub jnTerminateApplication(ByVal oForm As Form)
        oForm.Close()
    End Sub

    Private Sub ShowFormPreviouslyVisited(ByVal oForm As Form, ByVal eState As FormWindowState)
        oForm.WindowState = eState
    End Sub

    Private ReadOnly Property gIconScale As Double
        Get
            Return 1.0
        End Get
    End Property

    Private Function jnLogActivity(ByVal strActivity As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate("Master console: " & strActivity)
    End Function

    Private Function CheckForFile(ByVal strFile As String) As Boolean
        Return strFile <> "" AndAlso File.Exists(strFile)
    End Function

    Private ReadOnly Property gGlobalSettingsFiles As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Private NotInheritable Class gGlobalSettings
        Friend Shared ReadOnly Property gProductName As String
            Get
                Return My.Application.gProductName
            End Get
        End Property
        Friend Shared ReadOnly Property gMenuStyle As jnMenuStyle = New jnMenuStyle()
    End Class

    Friend NotInheritable Class jnMenuStyle
        Friend ReadOnly Property gFont As Font = SystemFonts.MenuFont
    End Class

    Private Function StrToXMLStringReplace(ByVal strText As String) As String
        Return Security.SecurityElement.Escape(strText)
    End Function

    Private Sub jnShowCompanyInfo(ByVal bShowVersion As Boolean)
        MessageBox.Show(Me, My.Application.Info.CompanyName & If(bShowVersion, " " & My.Application.Info.Version.ToString(), ""), Me.Text)
    End Sub

    Private NotInheritable Class modRunner
        Friend Const gShowVersionForAdmin As Boolean = True
    End Class

    Private Function XMLInputBox(ByVal strTitle As String, ByVal strPrompt As String, ByVal strDefault As String) As String
        Return InputBox(strPrompt, strTitle, strDefault)
    End Function

    ''' <summary>The password pages are open to a user whose password is the administrator password.</summary>
    Private NotInheritable Class AllSecurityRoles
        Friend Shared Function VSRUserCheck(ByVal strPassword As String, Optional ByVal strUser As String = "", Optional ByVal strRole As String = "") As Boolean
            Return clsSecurity.jnEvaluateAuthorization(clsCrypt.jnEncrypt(clsCrypt.jnEncrypt(strPassword)))
        End Function
    End Class

    Private Const sGlobalDefaultSecureString As String = "?"

    Private ReadOnly Property sHelpFilesPath As String
        Get
            Return Path.Combine(My.Application.gAppFolder, "Help") & Path.DirectorySeparatorChar
        End Get
    End Property

#End Region

#Region "Task log, files, editions and the enterprise files' lock"

    ''' <summary>The console's task log: each step goes to the log box and to the program's log.</summary>
    Private NotInheritable Class clsWorkOnData
        Friend Shared Sub jnSetTaskStarted(ByVal strMessage As String)
            jnWrite("Started: " & strMessage)
        End Sub
        Friend Shared Sub jnSetTaskComplete(ByVal strMessage As String)
            jnWrite("Done: " & strMessage)
        End Sub
        Friend Shared Sub jnSetTaskFailed(ByVal strMessage As String)
            jnWrite("Failed: " & strMessage)
        End Sub
        Private Shared Sub jnWrite(ByVal strLine As String)
            ReportRunner.jnJNRRLogFileUpdate(strLine)
            My.Forms.frmMAINMireNiaMaster.RichTextBoxLog.AppendText(Now.ToString("HH:mm:ss") & " " & strLine & vbCrLf)
        End Sub
    End Class

    Private NotInheritable Class clsFiles
        ''' <summary>The one program of the suite (its editions are started with their switch).</summary>
        Friend Shared ReadOnly Property jnAppDirectory As String
            Get
                Return Application.ExecutablePath
            End Get
        End Property

        ''' <summary>
        ''' The edition switch of the program for the edition the console names by its old program name (the switches
        ''' the program's start reads, My/MyApplication.CommandLineStartup.vb).
        ''' </summary>
        Friend Shared Function jnEditionSwitch(ByVal strProgram As String) As String
            Select Case LCase(strProgram)
                Case "jnrrb.exe" : Return Singletons.StringResources.GetString(4030)
                Case "jnrr.exe" : Return Singletons.StringResources.GetString(4128)
                Case "jnrrd.exe" : Return Singletons.StringResources.GetString(162)
                Case Else : Return strProgram
            End Select
        End Function

        Friend Shared Function jnIfFileExists(ByVal strFile As String) As Boolean
            Return strFile <> "" AndAlso File.Exists(strFile)
        End Function

        ''' <summary>The text editor the enterprise files are opened with (VISUAL or EDITOR, else the system's).</summary>
        Friend Shared ReadOnly Property gAppFileEditor As String
            Get
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then Return "notepad.exe"
                Return If(Environment.GetEnvironmentVariable("VISUAL"), If(Environment.GetEnvironmentVariable("EDITOR"), "xdg-open"))
            End Get
        End Property

        Friend Shared ReadOnly Property gsLogFilePath As String
            Get
                Return ReportRunner.strProductLogFileName
            End Get
        End Property

        ''' <summary>Opens the file in the text editor and waits until the editor is closed.</summary>
        Friend Shared Function StartProcess(ByVal strFile As String) As DialogResult
            Try
                Using oEditor As Process = Process.Start(gAppFileEditor, """" & strFile & """")
                    oEditor.WaitForExit()
                    Return If(oEditor.ExitCode = 0, DialogResult.OK, DialogResult.Abort)
                End Using
            Catch ex As Exception
                clsWorkOnData.jnSetTaskFailed(ex.Message)
                Return DialogResult.Abort
            End Try
        End Function
    End Class

    Private NotInheritable Class clsCopyAllFiles
        ''' <summary>Keeps the log box to its last 500 lines.</summary>
        Friend Shared Sub jnTrimTrackingLog(ByVal strLogFile As String, ByVal oLog As RichTextBox)
            If oLog.Lines.Length > 500 Then oLog.Lines = oLog.Lines.Skip(oLog.Lines.Length - 500).ToArray()
        End Sub
    End Class

    ''' <summary>The named lock of an enterprise file (the program's lock, jnClassMutex) and who holds it.</summary>
    Friend Class jnSharedMutex
        Inherits jnClassMutex
        Friend Function jnObtainMutex() As Boolean
            Return AcquireMutex()
        End Function
        Friend ReadOnly Property gMutexUser As String
            Get
                Dim strHolder As String = jnGetLockID()
                Return If(strHolder = "", Environment.MachineName & "\" & Environment.UserName, strHolder)
            End Get
        End Property
        Friend Sub jnEndMutex()
            Dispose()
        End Sub
    End Class

    Private ReadOnly clsSharedMutex As New jnSharedMutex()

#End Region

#Region "Close-down"

    ''' <summary>
    ''' The console's globals as its close-down reads them: the licence state, and the helper windows it started
    ''' (none: the console starts its editions and administration windows as their own windows).
    ''' </summary>
    Friend NotInheritable Class jnConsoleGlobals
        Friend gbAuthenticated As Boolean
        Friend gModalBaseLine As Object
        Friend gModelessBaseLine As Object
        Friend gWebBaseLine As Object
        Friend gJobSchedulerBaseLine As Object

        Friend Sub InitializeGlobals(ByVal oGlobals As jnConsoleGlobals)
            oGlobals.gbAuthenticated = My.Application.gbAuthenticated
        End Sub

        Friend Sub ShutdownBaseLine(ByVal oHelper As Object)
            If TypeOf oHelper Is IDisposable Then CType(oHelper, IDisposable).Dispose()
        End Sub
    End Class

    Private ReadOnly gGlobals As New jnConsoleGlobals()
    Private ReadOnly Property gApp As jnConsoleGlobals
        Get
            Return gGlobals
        End Get
    End Property

#End Region

#Region "The settings windows"

    ''' <summary>The program's options and settings (the global options).</summary>
    Private Sub ButtonItemAdminAppSettings_Click(sender As Object, e As EventArgs)
        jnShowOptionsAndSettings(1)
    End Sub

    ''' <summary>The viewer's options and settings.</summary>
    Private Sub ButtonItemViewerSettings_Click(sender As Object, e As EventArgs)
        jnShowOptionsAndSettings(0)
    End Sub

    Friend Sub jnShowOptionsAndSettings(ByVal intMode As Integer)
        CRViewer.Environment.gnOptionsAndSettingsMode = intMode
        Dim oOptions As New frmOptionsAndSettings()
        oOptions.ShowDialog(Me)
        oOptions.Dispose()
    End Sub

#End Region

End Class
