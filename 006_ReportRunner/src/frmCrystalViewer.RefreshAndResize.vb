' Handles a Crystal Reports viewer form's refresh, a checkbox that shows or hides a parameter
' panel, layout on move and resize, and a clickable image that opens a file. The refresh handler
' notes which of two panels are present and releases them. It then either sets the viewer's state
' from a flag or loads a temporary copy of the report to count its parameters, possibly asking the
' user. Afterwards it re-attaches whichever panels it found. Resize and Move both end in
' SetViewer98ControlObjectSizes, so layout is recomputed after every size or position change.
#Region "Usings"
Imports System.IO
Imports System.Text
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.Windows.Forms
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports jnWindowsControlsLibrary46
Imports Singletons
Imports Report_Runner.ComponentRegistry
#End Region

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Page Declares"

#End Region

#Region "Crystal Events"

    ' ====================================================================================================
    ' ReportRefresh event for the CrystalReportViewer
    ' ====================================================================================================
    Private Sub CrystalReportViewer_ReportRefresh(ByVal source As System.Object, ByVal e As ViewerEventArgs)

        SelfReferenceHolder70.Log(ResourceStrings.GetString(526390))

        ' While the form is still loading, the viewer is refreshed through ViewerRefresher before
        ' any panel handling.
        If bLoadingCrystalViewer Then
            SelfReferenceHolder70.Log(ResourceStrings.GetString(526425))
            ViewerRefresher.Refresh(Me)
        End If

        ' Presence is captured before Release so that the restore step at the end re-attaches only
        ' panels that existed when the refresh began.
        Dim bHadPrimaryPanel As Boolean = ControlQuery.Exists(Holder0614.Resolve(Me))
        If bHadPrimaryPanel Then
            SharedHolder097.Release(Holder0614.Resolve(Me))
        End If

        Dim bHadSecondaryPanel As Boolean = ControlQuery.Exists(SentinelMeadow.Resolve(Me))
        If bHadSecondaryPanel Then
            SharedHolder097.Release(SentinelMeadow.Resolve(Me))
        End If

        ' With the secondary panel present the report file is not reopened; the viewer's state
        ' comes straight from a configured flag.
        If bHadSecondaryPanel Then
            ControlEnabler.Apply(CrystalReportViewer, SettingsReader.GetFlag(129236) <> 0)
        Else
            Dim crReportDocument As ReportDocument = Nothing
            crReportDocument = New ReportDocument()
            Dim bReportLoaded As Boolean = False

            Try
                ' Copies the report into a subfolder of the session's unique temp folder, keeping
                ' its file name, and loads that copy rather than the original; the overwrite
                ' switch and the OpenReportMethod value both come from configured integers.
                File.Copy(jnCrystal.pCrystalFileName, Path.Combine(SessionState.Current().gTempFolderUnique, ResourceStrings.GetString(6679), Path.GetFileName(jnCrystal.pCrystalFileName)), SettingsReader.GetFlag(129240) <> 0)
                crReportDocument.Load(Path.Combine(SessionState.Current().gTempFolderUnique, ResourceStrings.GetString(6679), Path.GetFileName(jnCrystal.pCrystalFileName)), CType(SettingsReader.GetFlag(129244), OpenReportMethod))
                ' Set only after both the copy and the load succeed, so any failure leaves the
                ' viewer state untouched in this branch.
                bReportLoaded = True
            Catch ex As System.Exception
                ' The failure is logged with the file name and the exception message and the
                ' document is released; the refresh still continues to the panel-restore steps.
                SelfReferenceHolder70.Log(ResourceStrings.GetString(526719) & jnCrystal.pCrystalFileName & ResourceStrings.GetString(9867) & ex.Message)
                crReportDocument.Close()
                crReportDocument.Dispose()
            End Try

            If bReportLoaded Then
                ' The parameter count is compared with a configured threshold; if that threshold
                ' were 0, a report with two parameters would take the prompt path and one with
                ' none would go to the final else.
                If crReportDocument.ParameterFields.Count > SettingsReader.GetFlag(129252) Then
                    If bSuppressParameterRefreshPrompt Then
                        ControlEnabler.Apply(CrystalReportViewer, SettingsReader.GetFlag(129256) <> 0)
                    Else
                        ' Only a Yes answer takes the first flag; No, Cancel or any other result
                        ' takes the second.
                        Dim eResponse As MsgBoxResult = cFr.doMessageBox(ResourceStrings.GetString(526766))
                        If eResponse = MsgBoxResult.Yes Then
                            ControlEnabler.Apply(CrystalReportViewer, SettingsReader.GetFlag(129264) <> 0)
                        Else
                            ControlEnabler.Apply(CrystalReportViewer, SettingsReader.GetFlag(129268) <> 0)
                        End If
                    End If
                Else
                    ControlEnabler.Apply(CrystalReportViewer, SettingsReader.GetFlag(129272) <> 0)
                End If
                ' Only ParameterFields was needed, so the loaded copy is closed and disposed as
                ' soon as the viewer state is set.
                crReportDocument.Close()
                crReportDocument.Dispose()
            End If
        End If

        ' Every refresh clears the shared copy-and-paste value, whichever branch ran.
        ReportRunner.vViewerCopyAndPaste = ""

        ' Each re-attached panel is preceded by Sentinel005.Run, so when both panels existed that
        ' call runs twice.
        If bHadPrimaryPanel Then
            Sentinel005.Run(Me)
            SingletonHolder0684.Attach(Holder0614.Resolve(Me))
            SingletonHolder09211.Apply(Holder0614.Resolve(Me), SettingsReader.GetFlag(129276) <> 0)
        End If

        If bHadSecondaryPanel Then
            Sentinel005.Run(Me)
            SingletonHolder0684.Attach(SentinelMeadow.Resolve(Me))
            SingletonHolder09211.Apply(SentinelMeadow.Resolve(Me), SettingsReader.GetFlag(129280) <> 0)
        End If

        SelfReferenceHolder70.Log(ResourceStrings.GetString(526849))

    End Sub

#End Region

#Region "Parameter Prompt"

    Private Sub CheckBoxX1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The value read from the IvoryGlyph control decides the branch: a match with the
        ' configured value releases the primary panel and labels the tab strip, and any other
        ' value clears the label and re-attaches the panel with the same sequence the refresh
        ' handler uses.
        If CInt(SelfReferenceHolder129.GetValue(IvoryGlyph.Resolve(Me))) = SettingsReader.GetFlag(129284) Then
            SharedHolder097.Release(Holder0614.Resolve(Me))
            tabStrip2.Text = ResourceStrings.GetString(526902)
        Else
            tabStrip2.Text = ""
            Sentinel005.Run(Me)
            SingletonHolder0684.Attach(Holder0614.Resolve(Me))
        End If

        ' Runs in both branches, after the panel has been added or removed.
        SingletonHolder0482.Refresh(Me)

    End Sub

#End Region

#Region "Form Resize"

    ' ====================================================================================================
    ' Resize event
    ' ====================================================================================================
    Private Sub frmCrystalViewer_Move(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Moving the form recomputes control sizes exactly as the end of the Resize handler does.
        Call SetViewer98ControlObjectSizes(Me)
    End Sub

    Private Sub frmCrystalViewer_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' ====================================================================================================
            ' Resize event occurs both when form is minimized or maximized 
            ' so check form state to see what action to take.
            ' ====================================================================================================
            If Me.WindowState = FormWindowState.Maximized Then
                ' Multi-line Text Box:
                txtCrystalReportFormula.Visible = SettingsReader.GetFlag(129292) <> 0
                ' The toolbar and status bar are hidden only in the maximized state, each by its
                ' own option.
                If bHideViewerToolBarOnMaximize Then
                    CrystalReportViewer.DisplayToolbar = False
                Else
                    CrystalReportViewer.DisplayToolbar = True
                End If
                If bHideViewerStatusBarOnMaximize Then
                    CrystalReportViewer.DisplayStatusBar = False
                Else
                    CrystalReportViewer.DisplayStatusBar = True
                End If
            Else
                ' Normal and minimized states both restore the two bars, read the formula box's
                ' visibility from a different flag than the maximized case, and refresh through
                ' SingletonHolder0482.
                CrystalReportViewer.DisplayToolbar = True
                CrystalReportViewer.DisplayStatusBar = True
                txtCrystalReportFormula.Visible = SettingsReader.GetFlag(129320) <> 0
                SingletonHolder0482.Refresh(Me)
            End If

            ' ====================================================================================================
            ' Adjust field and control sizes to fit form size
            ' ====================================================================================================
            Call SetViewer98ControlObjectSizes(Me)

        Catch ex As System.Exception

            ' Errors are logged with their message and not rethrown, so a layout failure does not
            ' escape the event.
            SelfReferenceHolder70.Log(ResourceStrings.GetString(526945) & ex.Message)

        End Try

    End Sub


#End Region

#Region "Crystal Images"

    ' ====================================================================================================
    ' Reflection jnImage:
    ' ====================================================================================================
    Private Sub jnShowWindowSpecs()
        ' Each of the four control states is converted to "True" or "False" and joined between
        ' resource-string labels.
        lblWindowSpecs.Text = ResourceStrings.GetString(527042) & Convert.ToString(cbRestoreTreeView.Checked) & ResourceStrings.GetString(527053) & Convert.ToString(pnlTrees.Visible) & ResourceStrings.GetString(527072) & Convert.ToString(chkEnterprise.Checked) & ResourceStrings.GetString(527095) & Convert.ToString(tabStrip2.Visible)
    End Sub

    Private Sub ReflectionImage1_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The target path comes from the runner settings.
        Dim sTargetFile As String = RunnerSettingReader.Read(ResourceStrings.GetString(48858), ResourceStrings.GetString(527116))
        ' VB's And does not short-circuit, so both type comparisons run even when the user is not
        ' developer-authorized. The target file opens only when authorization holds and both
        ' comparisons differ from their configured values.
        If SessionState.Current().gDeveloperAuthorized And SelfHolder0193.Compare(Marker0202.GetTypeName(sTargetFile), Marker0202.GetTypeByName(ResourceStrings.GetString(573)), SettingsReader.GetFlag(129360) <> 0) <> SettingsReader.GetFlag(129364) And SelfHolder0193.Compare(Marker0202.GetTypeName(sTargetFile), Marker0202.GetTypeByName(ResourceStrings.GetString(527123)), SettingsReader.GetFlag(129368) <> 0) <> SettingsReader.GetFlag(129372) Then
            ShellFileOpener.OpenFile(sTargetFile, SettingsReader.GetFlag(129376) <> 0)
            Return
        End If
        ' Otherwise the fixed resource path opens, except for an authorized user whose second
        ' comparison matches; in that case, for instance when the first comparison matched,
        ' nothing opens.
        If Not (SelfHolder0193.Compare(Marker0202.GetTypeName(sTargetFile), Marker0202.GetTypeByName(ResourceStrings.GetString(527123)), SettingsReader.GetFlag(129380) <> 0) = SettingsReader.GetFlag(129384) And SessionState.Current().gDeveloperAuthorized) Then
            ShellFileOpener.OpenFile(ResourceStrings.GetString(527130), SettingsReader.GetFlag(129388) <> 0)
        End If
    End Sub

#End Region

End Class
