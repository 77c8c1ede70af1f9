Imports Microsoft.VisualBasic.ApplicationServices
Imports Singletons

Namespace My

    ' The start of the program: the command line picks the edition or a headless job
    ' (jnInitialize_Application_And_Set_All_Licensing), an edition gets its folders, settings and licence, and
    ' OnCreateMainForm opens the edition's window. The licence globals stay as KK_Do_Licensing leaves them.
    Partial Friend Class MyApplication

        Private Enum jnEditionWindow
            None
            Batch
            PassedBatch
            Viewer
            Documentor
            MasterConsole
        End Enum

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As StartupEventArgs) Handles Me.Startup
            gCommandLineString = String.Join(" ", e.CommandLine)
            jnInitialize_Application_And_Set_All_Licensing(gCommandLineString)
            ' The headless jobs ran inside the call above; the quit choice and those jobs leave no edition.
            If jnChosenEditionWindow() = jnEditionWindow.None Then
                e.Cancel = True
                Return
            End If
            ' The folders and settings stop at their first failure (the unique temp folder's parts take a hidden
            ' count, MyApplication.vb:151); the edition goes on with what was set by then, as the headless jobs do.
            Try
                jnInitialize_FoldersAndSettings()
            Catch ex As Exception
                ReportRunner.jnJNRRLogFileUpdate(ex.Message)
            End Try
            KK_Do_Licensing()
        End Sub

        ''' <summary>
        ''' The edition picked: its product short name, and for the Master console its product name too (the quit
        ''' choice and the licence-session revoke leave the same short name, 428, with product name 383).
        ''' </summary>
        Private Function jnChosenEditionWindow() As jnEditionWindow
            If gProductShortName = StringResources.GetString(2829) Then
                Return If(gCurrentXMLFileName = "", jnEditionWindow.Batch, jnEditionWindow.PassedBatch)
            ElseIf gProductShortName = StringResources.GetString(4199) Then
                Return jnEditionWindow.Viewer
            ElseIf gProductShortName = StringResources.GetString(4261) Then
                Return jnEditionWindow.Documentor
            ElseIf gProductShortName = StringResources.GetString(428) And gProductName = StringResources.GetString(4272) Then
                Return jnEditionWindow.MasterConsole
            End If
            Return jnEditionWindow.None
        End Function

        Protected Overrides Sub OnCreateMainForm()
            Select Case jnChosenEditionWindow()
                Case jnEditionWindow.Batch
                    Me.MainForm = My.Forms.frmMAINBatch
                Case jnEditionWindow.PassedBatch
                    ' The unattended run of a passed batch (@...\Batches\x.xml) shows only the batch status window.
                    Me.MainForm = My.Forms.frmSplashScreenBatch
                Case jnEditionWindow.Viewer
                    Me.MainForm = My.Forms.frmMAINViewer
                Case jnEditionWindow.Documentor
                    Me.MainForm = My.Forms.frmMAINDocumentor
                Case jnEditionWindow.MasterConsole
                    Me.MainForm = My.Forms.frmMAINMireNiaMaster
            End Select
            ' The other folders are read from the main window's bar manager (MyApplication.OtherFolders.vb:24).
            Try
                jnSetOtherFolders()
            Catch ex As Exception
                ReportRunner.jnJNRRLogFileUpdate(ex.Message)
            End Try
            If jnChosenEditionWindow() = jnEditionWindow.PassedBatch Then
                AddHandler Me.MainForm.Shown, AddressOf jnRunThePassedBatch
            Else
                AddHandler Me.MainForm.Shown, Sub() jnRemoveSplashScreen()
            End If
        End Sub

        ''' <summary>
        ''' Runs the passed batch from its status window (frmSplashScreenBatch.CheckXMLFile, behind the licence
        ''' check) and closes the window when the run is over, which ends the program.
        ''' </summary>
        Private Sub jnRunThePassedBatch(ByVal sender As Object, ByVal e As EventArgs)
            Dim frmStatus As frmSplashScreenBatch = CType(sender, frmSplashScreenBatch)
            ' In a command-line run the window's own activation runs the check (frmSplashScreenBatch.vb:60-65).
            If Not gbRunningCommandLine Then frmStatus.CheckXMLFile(gCurrentXMLFileName)
            frmStatus.Close()
        End Sub

        ''' <summary>
        ''' The splash of the running edition (MyApplication.SplashAndErrors.vb): one window a start, made apart from My.Forms so
        ''' that the viewer's logon can still show its own frmSplashScreenViewer as a dialog.
        ''' </summary>
        Friend ReadOnly Property frmSplash As Form
            Get
                If m_frmSplash Is Nothing OrElse m_frmSplash.IsDisposed Then
                    Select Case jnChosenEditionWindow()
                        Case jnEditionWindow.Viewer
                            m_frmSplash = New frmSplashScreenViewer
                        Case jnEditionWindow.Documentor
                            m_frmSplash = New frmSplashScreenDocumentor
                        Case Else
                            m_frmSplash = New frmSplashScreenBatch
                    End Select
                End If
                Return m_frmSplash
            End Get
        End Property
        Private m_frmSplash As Form

        Friend ReadOnly Property frmSplashConsolidated As Form
            Get
                Return frmSplash
            End Get
        End Property

        Friend Sub Unload(ByVal frmToUnload As Form)
            frmToUnload.Close()
            frmToUnload.Dispose()
        End Sub

        Friend Function jnCommon() As Report_Runner.modCommon
            Return Report_Runner.modCommon.Instance
        End Function

        ' The window whose bar manager names the bar layout file (MyApplication.OtherFolders.vb:24). No main window keeps such a
        ' bar manager, so the edition's window names the file after itself.
        Friend ReadOnly Property gwReportRunnerSplash_MainForm As Object
            Get
                Return New With {.jnDotNetBarManager = New With {.BarLayoutFileName = Me.MainForm.GetType().Name & ".xml"}}
            End Get
        End Property

        ' Folder and enterprise-logon names of jnSetOtherFolders (MyApplication.OtherFolders.vb); all empty unless set.
        Public gRAIDEnvVar As String = ""
        Public gCompanyName As String = ""
        Public gAppFolderName As String = ""
        Public gEnvString As String = ""
        Public gTemplateFolderName As String = ""
        Public gBurstFolderName As String = ""
        Public gBatchesFolderName As String = ""
        Public gTransmitterOutputXMLFile As String = ""
        Public gLoginEnterprise As String = ""
        Public gLoginEnterprise_TYPEAD As String = ""
        Public gLoginEnterprise_TYPEUP As String = ""
        Public gXML_Tabs_Reports As String = ""
        Public gEnterpriseViewerAutoFillADID As String = ""
        Public gEnterpriseViewerAutoFillADIDDefaultON As String = ""
        Public gEnterpriseViewerAutoFillADPW As String = ""
        Public gEnterpriseViewerAutoFillADPWDefaultON As String = ""
        Public gSMSAuthorized As String = ""

    End Class

End Namespace
