' Refreshes the admin dashboard's monitoring view. One routine reads two tables from the database
' named in the decrypted settings, binds them to the reports and batches grids, and then runs
' single-value queries whose results fill the summary labels. Every query is built by placing the
' database name between two resource fragments, and progress is logged between steps. Three
' checkbox handlers move, resize and show or hide the reports and batches group panels using
' values from the settings reader.
Imports jnWindowsControlsLibrary46
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Runs in a fixed order: the reports table, then the batches table, then the label counts. Any
    ''' step that reports a nonzero return code leaves its label with its previous text.
    ''' </summary>
    Private Sub jnLoadMonitorSQL()
        ' Pumps pending UI messages so the form can repaint before the queries below block the
        ' thread.
        My.Application.DoEvents()
        ' Fresh tables replace any earlier results, so a refresh never shows stale rows.
        oCurrentReportsRunningDataTable = New DataTable()
        oCurrentBatchesRunningDataTable = New DataTable()
        My.Application.DoEvents()
        ' The connection string and database name both come decrypted from settings under the same
        ' section key. Only the database name is spliced into each query text.
        Dim ConnectionString As String = ReportRunner.jnGetJNRRSettingDECRYPTED(ResourceStrings.GetString(5788), ResourceStrings.GetString(7635))
        Dim DatabaseName As String = ReportRunner.jnGetJNRRSettingDECRYPTED(ResourceStrings.GetString(5788), ResourceStrings.GetString(5880))

        Dim jnlog As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(152732))

        ' Each table query uses its own jnClassSQL instance, and the reference is released once
        ' the DataTable has been returned.
        Dim oAdminSQL As jnClassSQL = New jnClassSQL()
        oCurrentReportsRunningDataTable = oAdminSQL.ConnectSQL_ReturnDataTable(ConnectionString, ResourceStrings.GetString(152781) & DatabaseName & ResourceStrings.GetString(153011))
        oAdminSQL = Nothing

        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153134))
        ' Restores the normal cursor once the report rows have arrived, before the grid is
        ' rebound.
        Me.Cursor = Cursors.Default
        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153201))
        ' Both branches bind the same way. An empty result only adds an extra log entry before the
        ' grid is bound and refreshed.
        If oCurrentReportsRunningDataTable.Rows.Count = 0 Then
            jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153258))
            Me.jnReportsBindingSource.DataSource = oCurrentReportsRunningDataTable
            ' Gets the same table that feeds the binding source, so the grid and this display work
            ' from identical rows.
            Me.jnShowRunningReports(oCurrentReportsRunningDataTable)
            Me.DataGridViewXReportList.Refresh()
        Else
            Me.jnReportsBindingSource.DataSource = oCurrentReportsRunningDataTable
            Me.jnShowRunningReports(oCurrentReportsRunningDataTable)
            Me.DataGridViewXReportList.Refresh()
        End If

        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153335))
        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153410))

        Dim oBatchesSQL As jnClassSQL = New jnClassSQL()
        ' Same pattern as the reports query, with different resource fragments around the database
        ' name.
        oCurrentBatchesRunningDataTable = oBatchesSQL.ConnectSQL_ReturnDataTable(ConnectionString, ResourceStrings.GetString(153459) & DatabaseName & ResourceStrings.GetString(153767))
        oBatchesSQL = Nothing

        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(153949))
        Me.Cursor = Cursors.Default
        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(154016))
        ' As with reports, an empty batch result is only logged differently and is still bound,
        ' which clears the grid.
        If oCurrentBatchesRunningDataTable.Rows.Count = 0 Then
            jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(154073))
            Me.jnBatchesBindingSource.DataSource = oCurrentBatchesRunningDataTable
            Me.jnShowRunningBatches(oCurrentBatchesRunningDataTable)
            Me.DataGridViewXBatchList.Refresh()
        Else
            Me.jnBatchesBindingSource.DataSource = oCurrentBatchesRunningDataTable
            Me.jnShowRunningBatches(oCurrentBatchesRunningDataTable)
            Me.DataGridViewXBatchList.Refresh()
        End If

        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(154150))
        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(154225))

        ' One instance is reused for every single-value query. _CommandQuery and _ConnectionString
        ' are set again before each CONNECT_ReturnSingleValue call, and _LastReturnCode 0 marks
        ' success.
        Dim oElsavexValueDataSQL As jnClassSQL = New jnClassSQL()
        oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(154293)
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            ' The returned value goes through a shared format resource, so every count label is
            ' laid out the same way.
            Me.LabelXReportsProcessedToday.Text = String.Format(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue)
            ' Tests whether formatting produced empty text. A nonzero flag makes the comparison
            ' text-based rather than binary. If the text is empty, the label shows a fallback
            ' resource string instead of a blank.
            If CompilerServices.Operators.CompareString(Me.LabelXReportsProcessedToday.Text, "", SettingsReader.GetFlag(20308) <> 0) = 0 Then
                Me.LabelXReportsProcessedToday.Text = ResourceStrings.GetString(5832)
            End If
        End If

        oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(154435)
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            Me.LabelXBatchesProcessedToday.Text = String.Format(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue)
            If CompilerServices.Operators.CompareString(Me.LabelXBatchesProcessedToday.Text, "", SettingsReader.GetFlag(20312) <> 0) = 0 Then
                Me.LabelXBatchesProcessedToday.Text = ResourceStrings.GetString(5832)
            End If
        End If

        ' Starting values from settings. Both are overwritten by query results before the sum is
        ' displayed.
        Dim firstCount As Long = SettingsReader.GetFlag(20316)
        Dim secondCount As Long = SettingsReader.GetFlag(20320)
        oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(154560)
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            ' Val reads the leading numeric part of the result, so "12" becomes 12 and non-numeric
            ' text becomes 0, and CLng then makes it a Long.
            firstCount = CLng(Val(oElsavexValueDataSQL._LastReturnValue))

            oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(154856)
            oElsavexValueDataSQL._ConnectionString = ConnectionString
            oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
            ' Nested, so the viewed-today label changes only when both queries succeed. For
            ' example, results "12" and "5" produce a formatted 17.
            If oElsavexValueDataSQL._LastReturnCode = 0 Then
                secondCount = CLng(Val(oElsavexValueDataSQL._LastReturnValue))
                Me.LabelXReportsViewedToday.Text = String.Format(ResourceStrings.GetString(154420), firstCount + secondCount)
                If CompilerServices.Operators.CompareString(Me.LabelXReportsViewedToday.Text, "", SettingsReader.GetFlag(20324) <> 0) = 0 Then
                    Me.LabelXReportsViewedToday.Text = ResourceStrings.GetString(5832)
                End If
            End If
        End If

        ' The currently-running counts use the same prefix fragment with a different suffix.
        oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(155142)
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            Me.LabelXReportsCurrentlyRunning.Text = String.Format(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue)
            If CompilerServices.Operators.CompareString(Me.LabelXReportsCurrentlyRunning.Text, "", SettingsReader.GetFlag(20328) <> 0) = 0 Then
                Me.LabelXReportsCurrentlyRunning.Text = ResourceStrings.GetString(5832)
            End If
        End If

        oElsavexValueDataSQL._CommandQuery = ResourceStrings.GetString(154248) & DatabaseName & ResourceStrings.GetString(154856)
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            Me.LabelXBatchesCurrentlyRunning.Text = String.Format(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue)
            If CompilerServices.Operators.CompareString(Me.LabelXBatchesCurrentlyRunning.Text, "", SettingsReader.GetFlag(20332) <> 0) = 0 Then
                Me.LabelXBatchesCurrentlyRunning.Text = ResourceStrings.GetString(5832)
            End If
        End If

        ' This count query is assembled from two inner parts, each wrapping the database name,
        ' plus three fixed fragments.
        Dim firstQueryPart As String = ResourceStrings.GetString(155424) & DatabaseName & ResourceStrings.GetString(155511)
        Dim secondQueryPart As String = ResourceStrings.GetString(155739) & DatabaseName & ResourceStrings.GetString(155826)
        ' The array length comes from a settings value, and each slot index comes from its own
        ' flag. The order of the parts in the query is set by those indices, not by the order of
        ' these assignments.
        Dim queryParts(SettingsReader.GetFlag(20336) - 1) As String
        queryParts(SettingsReader.GetFlag(20340)) = ResourceStrings.GetString(156056)
        queryParts(SettingsReader.GetFlag(20344)) = firstQueryPart
        queryParts(SettingsReader.GetFlag(20348)) = ResourceStrings.GetString(156101)
        queryParts(SettingsReader.GetFlag(20352)) = secondQueryPart
        queryParts(SettingsReader.GetFlag(20356)) = ResourceStrings.GetString(156116)
        ' PartsJoiner turns the indexed parts into the single command text used for the
        ' active-users count.
        Dim countQuery As String = PartsJoiner.Invoke(queryParts)
        oElsavexValueDataSQL._CommandQuery = countQuery
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        oElsavexValueDataSQL.CONNECT_ReturnSingleValue()
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            Me.LabelXUsersActive.Text = String.Format(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue)
            If CompilerServices.Operators.CompareString(Me.LabelXUsersActive.Text, "", SettingsReader.GetFlag(20360) <> 0) = 0 Then
                Me.LabelXUsersActive.Text = ResourceStrings.GetString(5832)
            End If
        End If

        ' Releases the shared query instance only after the last label has been filled.
        oElsavexValueDataSQL = Nothing
        jnlog = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(156125))
    End Sub


    ''' <summary>
    ''' Acts only when the checkbox's CheckState, as an integer, equals the configured value. Any
    ''' other state leaves both panels as they are. In the matching state, both panels get their
    ''' position, height and visibility from settings.
    ''' </summary>
    Private Sub CheckBoxXBoth_CheckedChanged(sender As Object, e As EventArgs)
        If CInt(Me.CheckBoxXBoth.CheckState) = SettingsReader.GetFlag(20364) Then
            Me.GroupPanelReports.Top = SettingsReader.GetFlag(20368)
            Me.GroupPanelReports.Height = SettingsReader.GetFlag(20372)
            Me.GroupPanelReports.Visible = SettingsReader.GetFlag(20376) <> 0
            Me.GroupPanelBatches.Top = SettingsReader.GetFlag(20380)
            Me.GroupPanelBatches.Height = SettingsReader.GetFlag(20384)
            Me.GroupPanelBatches.Visible = SettingsReader.GetFlag(20388) <> 0
        End If
    End Sub

    ''' <summary>
    ''' In the matching state, only the reports panel is moved and resized, and the batches panel's
    ''' visibility is set from its own flag.
    ''' </summary>
    Private Sub CheckBoxXReports_CheckedChanged(sender As Object, e As EventArgs)
        If CInt(Me.CheckBoxXReports.CheckState) = SettingsReader.GetFlag(20392) Then
            Me.GroupPanelReports.Top = SettingsReader.GetFlag(20396)
            Me.GroupPanelReports.Height = SettingsReader.GetFlag(20400)
            Me.GroupPanelReports.Visible = SettingsReader.GetFlag(20404) <> 0
            Me.GroupPanelBatches.Visible = SettingsReader.GetFlag(20408) <> 0
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the reports handler: the batches panel is moved and resized, and only the reports
    ''' panel's visibility is changed.
    ''' </summary>
    Private Sub CheckBoxXBatches_CheckedChanged(sender As Object, e As EventArgs)
        If CInt(Me.CheckBoxXBatches.CheckState) = SettingsReader.GetFlag(20412) Then
            Me.GroupPanelReports.Visible = SettingsReader.GetFlag(20416) <> 0
            Me.GroupPanelBatches.Top = SettingsReader.GetFlag(20420)
            Me.GroupPanelBatches.Height = SettingsReader.GetFlag(20424)
            Me.GroupPanelBatches.Visible = SettingsReader.GetFlag(20428) <> 0
        End If
    End Sub

End Class
