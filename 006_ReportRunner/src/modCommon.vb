Imports Singletons

''' <summary>
''' The common start-up helpers that My.Application reaches through jnCommon() (My/MyApplication.SplashAndErrors.vb): the edition's
''' splash, the splash options of the edition's settings file, the error marks and the log of the unhandled-exception
''' handler. Written from those callers.
''' </summary>
Friend Class modCommon

    Friend Shared ReadOnly Instance As New modCommon

    Friend Const LOAD_LOGO_ONLY As Integer = 1

    Friend ReadOnly msSECTION_OPTIONS As String = "Options"
    Friend ReadOnly mnOPTION_UNIFIED_SHOW_SPLASH_SCREEN As String = "UnifiedShowSplashScreen"
    Friend ReadOnly mnOPTION_UNIFIED_SPLASH_SCREEN_SHOW_CONSOLIDATED As String = "UnifiedSplashScreenShowConsolidated"
    Friend ReadOnly mnOPTION_UNIFIED_SPLASH_SCREEN_EXTERNAL As String = "UnifiedSplashScreenExternal"
    Friend ReadOnly mnOPTION_ENABLE_CHECK_FOR_UPDATES As String = "EnableCheckForUpdates"

    Friend ReadOnly msSTR_SEGMENTATION_FAULT As String = "Segmentation fault"
    Friend ReadOnly msSTR_SUB_UNDEFINED As String = "Sub or Function not defined"
    Friend ReadOnly msSTR_VERTICAL_BAR As String = "|"
    Friend ReadOnly msSTR_SQL_COMMENT_CHAR_DOUBLE As String = "--"
    Friend ReadOnly msSTR_RRS As String = "RRS"
    Friend ReadOnly msSTR_RRWIN As String = "RRWIN"
    Friend ReadOnly msSTR_CDCM As String = "CDCM"
    Friend ReadOnly msSTR_REPORT_RUNNER_UNIFIED As String = UCase(My.Application.Info.AssemblyName)
    Friend ReadOnly msSTR_PRODUCT As String = My.Application.Info.AssemblyName

    Friend gbShowAdvancedDeveloperToolsInUnifiedMenu As Boolean = False
    Friend gStream As System.IO.StreamWriter
    Friend m_frmBusyPleaseWait As Form

    ''' <summary>The settings section of an edition is named after its product short name.</summary>
    Friend Function ProductName(ByVal strProductShortName As String) As String
        Return strProductShortName
    End Function

    ''' <summary>An option of the edition's settings file (ReportRunner.str_JNRR_Custom_INI_Path); "" when unset.</summary>
    Friend Function IniGet(ByVal strProductId As String, ByVal strSection As String, ByVal strOption As String) As String
        Return IniFileAccess.ReadValue(ReportRunner.str_JNRR_Custom_INI_Path, strSection, strOption, "")
    End Function

    Friend Function jnIniGet(ByVal strProductId As String, ByVal strSection As String, ByVal strOption As String) As String
        Return IniGet(strProductId, strSection, strOption)
    End Function

    Friend Sub LoadComplete(ByVal frmSplash As Form, ByVal intLoad As Integer)
        frmSplash.Show()
        Application.DoEvents()
    End Sub

    Friend Sub CloseComplete(ByVal frmSplash As Form, ByVal intLoad As Integer)
        frmSplash.Close()
    End Sub

    Friend Sub AppSplash500()
        LoadComplete(My.Application.frmSplash, LOAD_LOGO_ONLY)
    End Sub

    Friend Sub RemoveAppSpash()
        CloseComplete(My.Application.frmSplash, LOAD_LOGO_ONLY)
    End Sub

    Friend Sub jnEndSplashScreen()
        My.Application.jnRemoveSplashScreen()
    End Sub

    Friend Function CommandLinePresent() As Boolean
        Return My.Application.gCommandLineString <> ""
    End Function

    ''' <summary>An error of this program is one whose stack runs through its own code.</summary>
    Friend Function jnRRCheck(ByVal strMessage As String, ByVal strMethodName As String, ByVal strDetail As String) As Boolean
        Return InStr(strDetail, GetType(modCommon).Namespace) > 0
    End Function

    Friend Sub MsgInfo(ByVal strMessage As String, Optional ByVal style As MsgBoxStyle = MsgBoxStyle.Information, Optional ByVal strTitle As String = "", Optional ByVal bForce As Boolean = False)
        MsgBox(strMessage, style, strTitle)
    End Sub

    Friend Function StringUpper(ByVal strText As String) As String
        Return UCase(strText)
    End Function

    Friend Sub jnLogEvent2008(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    ''' <summary>Deletes the word processor's lock files (~$...) left in the program's temp folder.</summary>
    Friend Function jnCleanupWordTemp() As Boolean
        If Not System.IO.Directory.Exists(My.Application.gTempFolder) Then Return True
        For Each strFile As String In System.IO.Directory.GetFiles(My.Application.gTempFolder, "~$*")
            System.IO.File.Delete(strFile)
        Next
        Return True
    End Function

    Friend Sub PromptYesNoToDeleteLog2018(ByVal strMessage As String, ByVal bDefaultYes As Boolean)
        If CommandLinePresent() Then Return
        If MsgBox(strMessage & vbCrLf & vbCrLf & "Delete the log file " & ReportRunner.strProductLogFileName & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            System.IO.File.Delete(ReportRunner.strProductLogFileName)
        End If
    End Sub

End Class

Partial Module ReportRunner
    ' The common helpers as the unhandled-exception handler reads them (My/MyApplication.SplashAndErrors.vb:65,130,138).
    Friend ReadOnly Property jnGlob As modCommon
        Get
            Return modCommon.Instance
        End Get
    End Property
    Friend DEBUGGING As Boolean = False
End Module

' The documentor's splash names the program's globals clsMarsData.DataItem (frmSplashScreenDocumentor.vb:11-64).
Friend NotInheritable Class clsMarsData
    Friend Shared ReadOnly Property DataItem As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
End Class

Namespace My
    Partial Friend Class MyApplication
        ' The documentor's splash lets the start go on at its first activation (the viewer's splash does DoEvents there).
        Friend Sub InitializeProcess()
            Me.DoEvents()
        End Sub
    End Class
End Namespace
