' Handles four Crystal Reports jobs for the report runner: it creates a List-of-Values registry
' key, counts a report's rows through a Report Application Server cursor, gathers report alerts
' into the shared strAlertsSave text, and shows a saved report in a timed viewer dialog. These
' routines share module-level state (strAlertsSave, g_nSeverityLevels,
' pCrystalKeepSavedDataBoolean, bProcessDoEvents) and report progress and errors through
' DisplayMessage rather than throwing. Option Compare Text makes string comparisons
' case-insensitive, so the edition Select Case also matches "advanced" or "PROFESSIONAL".
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportAppServer
Imports Microsoft.Win32

Partial Module jnCrystal

    ''' <summary>
    ''' Creates the LOV "Max Number of Values Displayed" key under HKLM for the given edition, with
    ''' an unnamed DWORD value of 0, unless the key already exists in either the native or the
    ''' Wow6432Node branch.
    ''' </summary>
    Friend Sub jnSetRegistryLOVSettings_Crystal(strEdition As String)
        Dim pRegistryKey As RegistryKey

        DisplayMessage("Setting the Crystal LOV registry settings for edition: " & strEdition)

        ' Work is done only when the designer version is at least CrystalDesignerMinimum_Usable(2)
        ' and bCrystal_DefaultInstall is False. Otherwise only a message is logged.
        If Not CBool(fCrystal_DesginerVesion >= (CrystalDesignerMinimum_Usable(2)) And (Not bCrystal_DefaultInstall)) Then
            'Cannot change
            DisplayMessage("The Crystal LOV registry settings cannot be changed.")
        Else
            Dim regKey As String = ""

            ' Any edition other than these two leaves regKey empty, so every path below is built
            ' directly under Software.
            Select Case strEdition
                Case "Advanced"
                    regKey = "Business Objects\Suite 12.0\Crystal Reports"
                Case "Professional"
                    regKey = "Business Objects\Suite 12.0\Crystal Reports for Enterprise"
            End Select

            Try
                Dim pWowLovKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", True)
                Dim pNativeLovKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", True)
                ' True when either the Wow6432Node or the native LOV key opened, so a key found in
                ' either branch counts as already present.
                Dim bLovKeyExists As Boolean = Not (pWowLovKey Is Nothing And pNativeLovKey Is Nothing)
                If pWowLovKey IsNot Nothing Then pWowLovKey.Close()
                If pNativeLovKey IsNot Nothing Then pNativeLovKey.Close()
                Dim pWowBranchKey As RegistryKey = Nothing
                ' The product's Wow6432Node branch is looked up only when no LOV key exists. It
                ' decides which branch gets the new key.
                If Not bLovKeyExists Then pWowBranchKey = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\" & regKey, True)
                ' Closing does not reset the variable to Nothing, so the ElseIf below still tests
                ' whether the branch was found.
                If pWowBranchKey IsNot Nothing Then pWowBranchKey.Close()
                If bLovKeyExists Then

                    DisplayMessage("The Crystal LOV registry settings are already present.")

                ElseIf pWowBranchKey Is Nothing Then

                    ' No Wow6432Node branch exists for the product, so the key goes in the native
                    ' branch. CreateSubKey also creates any missing parent keys.
                    pRegistryKey = Registry.LocalMachine.CreateSubKey("Software\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", RegistryKeyPermissionCheck.ReadWriteSubTree)
                    If pRegistryKey IsNot Nothing Then pRegistryKey.Close()
                    pRegistryKey = Registry.LocalMachine.OpenSubKey("Software\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", True)

                    ' Passing vbNullString as the value name writes the key's default (unnamed)
                    ' value.
                    Registry.SetValue("HKEY_LOCAL_MACHINE\Software\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", vbNullString, 0, RegistryValueKind.DWord)
                    If pRegistryKey IsNot Nothing Then pRegistryKey.Close()
                    Registry.LocalMachine.Close()

                Else

                    ' A Wow6432Node branch exists for the product, so the key is created there
                    ' instead.
                    pRegistryKey = Registry.LocalMachine.CreateSubKey("Software\Wow6432Node\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", RegistryKeyPermissionCheck.ReadWriteSubTree)
                    If pRegistryKey IsNot Nothing Then pRegistryKey.Close()
                    pRegistryKey = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", True)

                    Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Wow6432Node\" & regKey & "\Lov Settings\All Settings\Max Number of Values Displayed", vbNullString, 0, RegistryValueKind.DWord)
                    If pRegistryKey IsNot Nothing Then pRegistryKey.Close()
                    Registry.LocalMachine.Close()

                End If

            Catch e As Exception
                ' Any registry failure, such as being unable to open HKLM for writing, is logged
                ' and not rethrown.
                DisplayMessage("LOV registry settings: " & e.Message)
            End Try
        End If

        ' Runs on every path, including when the settings could not be changed.
        DisplayMessage(My.Resources.Function_jnSetRegistryLOVSettings_Crystal & strEdition)

    End Sub

    ''' <summary>
    ''' Returns the row count read from a cursor moved to the last row, capped at 65000. The value
    ''' 65001 means the read failed, and in that case pstrLastErrorMessage holds the reason. For
    ''' example, 12 rows gives 12 and 80000 rows gives 65000.
    ''' </summary>
    Friend Function jnDoesReportHaveRecords(pCryVariablesRpt As ReportDocument, ByRef pstrLastErrorMessage As String, bIsABurstingJob As Boolean) As Long

        Dim nRecordCount As Long = 0

        Try
            Dim iSCDReportCln As ClientDoc.ISCDReportClientDocument
            iSCDReportCln = pCryVariablesRpt.ReportClientDocument

            Dim rowsetMdata As New DataDefModel.RowsetMetaData
            ' Giving the metadata the report's result fields makes the cursor expose those
            ' columns.
            rowsetMdata.RowsetFields = iSCDReportCln.DataDefController.DataDefinition.ResultFields

            'CURSOR
            Dim rowsetCtrl As Controllers.RowsetController = iSCDReportCln.RowsetController
            ' The controller's cursor is opened before a rowset cursor is created from it.
            rowsetCtrl.OpenCursor(0)

            Dim rsetCursor As Controllers.RowsetCursor = rowsetCtrl.CreateCursor(Nothing, rowsetMdata, 0)

            'BE CAREFUL walking cursor directly to very last record - CAN CRASH SERVICE WHENEVER YOU MOVE CURSOR FROM ONE GROUP TO ANOTHER GROUP
            rsetCursor.MoveLast(500, 0)
            nRecordCount = rsetCursor.CurrentRowNumber

            ' The cap keeps large counts from ever equalling the 65001 failure code. For example,
            ' 64999 stays 64999, while 65000 and 80000 both become 65000.
            If nRecordCount > 64999 Then
                nRecordCount = 65000
            End If
            rowsetMdata = Nothing
        Catch ex As Exception
            pstrLastErrorMessage = "Data capture failed: " & ex.Message
            DisplayMessage(pstrLastErrorMessage)
            nRecordCount = 65001 'INDICATING TO THE CALLER THE DATA CAPTURE FAILED
        End Try

        Return nRecordCount

    End Function

    ''' <summary>
    ''' Builds strAlertsSave as one CRLF-terminated line per alert, in the form "Alert: (name) -
    ''' description". Each alert's condition formula and description are also logged.
    ''' </summary>
    Friend Sub jnGetAlerts(cryRpt As ReportDocument)

        DisplayMessage("crShowGroupTreeBoolean")

        ' Cleared first so the previous report's alerts never remain, even when the severity level
        ' skips collection.
        strAlertsSave = "" 'clear

        Dim strMessage As String
        Dim rptAlerts As DataDefModel.Alerts
        Dim pRptAlert As DataDefModel.Alert

        ' Alerts are collected only when g_nSeverityLevels is 0.
        If g_nSeverityLevels = 0 Then
            strMessage = String.Empty

            Try
                rptAlerts = New DataDefModel.Alerts
                rptAlerts = cryRpt.ReportClientDocument.DataDefinition.Alerts

                If rptAlerts.Count > 0 Then
                    DisplayMessage("Obtaining alerts: " & rptAlerts.Count.ToString())

                    pRptAlert = New DataDefModel.Alert
                    For Each pRptAlert In rptAlerts
                        strMessage = "Alert: (" & pRptAlert.Name & ") - " & pRptAlert.Description
                        strAlertsSave = strAlertsSave & strMessage & vbCrLf
                        strMessage = ""
                        DisplayMessage("Alert: (" & pRptAlert.Name & ") condition: " & pRptAlert.ConditionFormula.Text)
                        DisplayMessage("Alert: (" & pRptAlert.Name & ") message: " & pRptAlert.Description)
                    Next pRptAlert
                End If

                rptAlerts = Nothing

            Catch e As Exception
                ' Lines appended before the failure stay in strAlertsSave.
                DisplayMessage("Alerts: " & e.Message)
            End Try
        End If

        DisplayMessage(My.Resources.End_of_Get_Alerts)

    End Sub

    ''' <summary>
    ''' Loads a saved report file, shows it in a modal viewer and returns True if ESC closed the
    ''' viewer or if the file failed to load. A missing file or a skipped saved-data report returns
    ''' False.
    ''' </summary>
    Public Function AutoViewSavedReport(pAutoSavedReportFileName As String, pAutoCrystalHideWindowTitle As Boolean, pAutoSeconds As Integer, pAutoZoom As Integer) As Boolean

        'Exits with ESC key pressed

        Dim isThisESCKeyPressed = False

        Dim frmAuto As New frmAutoCrystalViewer
        Dim oAutoSavedReportDoc As ReportDocument = Nothing

        If fFileExists(pAutoSavedReportFileName) Then

            oAutoSavedReportDoc = New ReportDocument

            Dim bShowViewer As Boolean = True

            Try
                oAutoSavedReportDoc.Load(pAutoSavedReportFileName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            Catch ex As Exception
                ' A load failure sets the ESC flag, so the caller treats it as a request to stop.
                isThisESCKeyPressed = True
                DisplayMessage("Error opening re-modified saved report: " & pAutoSavedReportFileName & " - " & ex.Message)
                bShowViewer = False
            End Try

            If bShowViewer Then
                ' When pCrystalKeepSavedDataBoolean is set, a report that saves data with it is
                ' not shown.
                If pCrystalKeepSavedDataBoolean And oAutoSavedReportDoc.ReportOptions.EnableSaveDataWithReport = True Then
                    DisplayMessage("Task skipped for saved data: " & pAutoSavedReportFileName & ".")
                    bShowViewer = False
                End If
            End If

            If bShowViewer Then
                If pAutoCrystalHideWindowTitle Then
                    ' With no title and no control box, the window has no caption buttons to close
                    ' it.
                    frmAuto.Text = ""
                    frmAuto.ControlBox = False
                Else
                    frmAuto.Text = pAutoSavedReportFileName
                End If

                frmAuto.Cursor = Cursors.Default
                frmAuto.CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None

                frmAuto.CrystalReportViewer1.ReportSource = oAutoSavedReportDoc

                frmAuto.CrystalReportViewer1.Zoom(pAutoZoom)

                ' Converts seconds to timer milliseconds, so 30 becomes 30000.
                frmAuto.Timer1.Interval = (pAutoSeconds * 1000)

                Try
                    Dim iReturnResult As DialogResult = frmAuto.ShowDialog
                    ' The form sets this flag itself, and it is read once the dialog has returned.
                    If frmAuto.bESCButtonPressed Then
                        isThisESCKeyPressed = True
                    End If
                Catch ex As Exception
                    DisplayMessage("Auto viewer: " & ex.Message)
                End Try
            Else
                My.Application.DoEvents()
                frmAuto.Dispose()
            End If
        Else
            DisplayMessage(pAutoSavedReportFileName & " - cannot find the stored AUTO report file")
        End If

        ' Cleanup runs on every path, including a missing file, because the form is created before
        ' the file check.
        Try
            frmAuto.Dispose()
            If oAutoSavedReportDoc IsNot Nothing Then oAutoSavedReportDoc.Dispose()
            oAutoSavedReportDoc = Nothing
        Catch ex As Exception
            DisplayMessage("Closing saved report: " & ex.Message)
        End Try

        Return isThisESCKeyPressed

    End Function

    ''' <summary>
    ''' Pumps pending window messages only while bProcessDoEvents is set.
    ''' </summary>
    Private Sub jnProcessDoEventsInViewer()

        If bProcessDoEvents Then My.Application.DoEvents()

    End Sub

End Module
