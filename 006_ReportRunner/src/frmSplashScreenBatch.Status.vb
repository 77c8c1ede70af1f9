Imports Singletons

' The batch status window's helpers that its activation calls (frmSplashScreenBatch.vb:39-64).
Partial Public Class frmSplashScreenBatch

    ''' <summary>
    ''' Runs the batch passed on the command line (ReportRunner.jn_Run_A_Passed_Batch_File). It runs behind the
    ''' licence check, as a run from the batch window does (frmMAINBatch.RunButton.vb:60): without the right to run batches
    ''' the licence error is shown and logged, and nothing runs.
    ''' </summary>
    Friend Function CheckXMLFile(ByVal strXMLFile As String) As Boolean
        If Not My.Application.gLicenseCanRunBatchesOrViewReports Then
            jnRefreshBatchStatus(My.Application.gLicenseErrorMessage)
            SelfReferenceHolder70.Log(My.Application.gLicenseErrorMessage)
            Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseErrorMessage)
            Return False
        End If
        Return ReportRunner.jn_Run_A_Passed_Batch_File(strXMLFile)
    End Function

    Private Function jnRefreshBatchStatus(ByVal strTask As String) As Boolean
        Me.lblBarStatus.Text = strTask
        Me.lblBarStatus.Refresh()
        Application.DoEvents()
        Return True
    End Function

    ''' <summary>The splash style of the edition's settings file (FADE shows the window slightly see-through).</summary>
    Private Function GetSplashStyle() As String
        With My.Application.jnCommon()
            Return UCase(.IniGet(My.Application.gProductShortName, .msSECTION_OPTIONS, "SplashStyle"))
        End With
    End Function

    Private Sub SetupBarGraph_Office_2007_Blue(ByVal frmSplash As frmSplashScreenBatch)
        frmSplash.ProgressBarX1.ForeColor = Color.FromArgb(21, 66, 139)
        frmSplash.ProgressBarX1.BackColor = Color.FromArgb(191, 219, 255)
    End Sub

    Private Sub CenterFormOnScreen(ByVal frmToCenter As Form)
        Dim rectScreen As Rectangle = Screen.FromControl(frmToCenter).WorkingArea
        frmToCenter.Location = New Point(rectScreen.Left + (rectScreen.Width - frmToCenter.Width) \ 2, rectScreen.Top + (rectScreen.Height - frmToCenter.Height) \ 2)
    End Sub

End Class
