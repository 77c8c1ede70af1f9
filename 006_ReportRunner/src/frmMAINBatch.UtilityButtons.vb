' Handles the utility buttons of the batch form: opening the Windows Run dialog, running pre- and
' post-batch SQL under a named mutex, showing batch information, logs and the data folder, and
' launching the licensing program. Most handlers pass straight to helpers. The SQL handler holds
' the mutex for the whole run and refreshes the batch display afterward.
Imports CodeFluent.Runtime
Imports CrystalDecisions.Shared
Imports Twilio.Rest.Api.V2010.Account
Imports System.Web.HttpUtility
Imports System.Net.Mime.MediaTypeNames
Imports LogicNP.ShellObjects

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ButtonItemWindowsRun_Click(sender As Object, e As EventArgs)
        Try


            Dim PB As ShellUtils = New ShellUtils
            PB.ShowRunDialog()
            PB.Dispose()
        Catch ex As Exception
            ' Failures are written to the application log and then shown to the user with the same
            ' text.
            modDB3.Written_To_Application_Log(mod_language_pack.GetLanguageText(447) & " - " & ex.Message)
            Dim bc As Boolean = PB_Restart_Message(mod_language_pack.GetLanguageText(447) & " - " & ex.Message)
        End Try
    End Sub

    Private Sub ButtonItemSQLToRunPrePostBatch_Click(sender As Object, e As EventArgs)
        ' The mutex name comes from language text 368, and waiting gives up after 20 seconds, so
        ' only one holder runs the pre/post SQL at a time.
        Dim LM As New jnClassMutex()
        LM._MutexName = mod_language_pack.GetLanguageText(368)
        LM._WaitTimeInSeconds = 20
        If LM.Wait_QuietMutexLocks(False) Then
            ' The button is disabled and relabelled, and Refresh repaints it before the blocking
            ' SQL dialog starts.
            ButtonX111.Enabled = False
            ButtonX111.Text = mod_language_pack.GetLanguageText(372)
            Me.Refresh()
            ' The last argument is True when the button's Tag compares greater than an empty
            ' string.
            Show_Pre_Post_SQL_To_Run(frmNewSQL, LM, (ButtonX111.Tag > ""))
            modDB3.Cleanup_Pre_Post_SQL()
            ResetBatchForm()
            DisplayBatchesForSQL()
            ButtonX111.Enabled = True
            ButtonX111.Text = mod_language_pack.GetLanguageText(257)
            Me.Refresh()
        Else
            LM_Error_Message(LM)
        End If
        ' Runs on both the acquired and failed paths, so locks are released either way.
        LM.Release_All_Mutex_Locks()
        LM = Nothing
    End Sub

    Private Sub ButtonItemBatchInformation_Click(sender As Object, e As EventArgs)
        Show_Batch_Information()
    End Sub

    Private Sub ButtonItemLast5_Click(sender As Object, e As EventArgs)
        ShowLogsLast5(gAppLogFileFolder, "")
    End Sub

    Private Sub ButtonItemLast5CurrentBatch_Click(sender As Object, e As EventArgs)
        ShowLogsLast5_CurrentBatch()
    End Sub

    Private Sub ButtonItemXREFLogFile_Click(sender As Object, e As EventArgs)
        Open_XREF_Log()
    End Sub

    Private Sub ButtonItemMireNiaDataFolder_Click(sender As Object, e As EventArgs)
        Open_Folder(gMireNiaFolder)
    End Sub

    Private Sub ButtonItemHelpLicensing_Click(sender As Object, e As EventArgs)
        RunAppWithParms((mod_language_pack.GetLanguageText(481309) & "ats_licensing.exe"), 0, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Finally makes sure the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
