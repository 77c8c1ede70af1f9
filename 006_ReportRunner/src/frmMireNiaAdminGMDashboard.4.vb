Imports jnWindowsControlsLibrary46
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub jnLoadMonitorSQL()
        InstanceHolder01713.Apply(SessionState.Current())
        ' Both tables are created here so the fields hold an object before the query results are
        ' assigned to them below.
        oCurrentReportsRunningDataTable = InstanceHolder09311.Invoke()
        oCurrentBatchesRunningDataTable = InstanceHolder09311.Invoke()
        InstanceHolder01713.Apply(SessionState.Current())
        Dim ConnectionString As String = StringJoiner.GetString(ResourceStrings.GetString(5788), ResourceStrings.GetString(7635))
        Dim DatabaseName As String = StringJoiner.GetString(ResourceStrings.GetString(5788), ResourceStrings.GetString(5880))

        Dim jnlog As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(152732))

        Dim oAdminSQL As jnClassSQL = InstanceHolder0802.Invoke()
        ' The database name goes between two fixed query fragments, so the report query always
        ' reads from the configured database.
        oCurrentReportsRunningDataTable = InstanceHolder1320.Apply(oAdminSQL, ConnectionString, Holder1332.BuildPath(ResourceStrings.GetString(152781), DatabaseName, ResourceStrings.GetString(153011)))
        oAdminSQL = Nothing

        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153134))
        InstanceHolder1116.Apply(Me, ErrorReporter.Invoke())
        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153201))
        ' Both branches bind the grid in the same way. An empty result only adds a log entry, so
        ' the grid is still bound when nothing is running.
        If RowCounter.Apply(Ipe.Apply(oCurrentReportsRunningDataTable)) = 0 Then
            jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153258))
            SingletonHolder06611.Apply(SingletonMarker139.Apply(Me), oCurrentReportsRunningDataTable)
            SingletonHolder13110.Invoke(Me, oCurrentReportsRunningDataTable)
            Holder0853.Apply(ReportGridLocator.Apply(Me))
        Else
            SingletonHolder06611.Apply(SingletonMarker139.Apply(Me), oCurrentReportsRunningDataTable)
            SingletonHolder13110.Invoke(Me, oCurrentReportsRunningDataTable)
            Holder0853.Apply(ReportGridLocator.Apply(Me))
        End If

        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153335))
        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153410))

        Dim oBatchesSQL As jnClassSQL = InstanceHolder0802.Invoke()
        ' This uses a new SQL object, separate from the one for the reports query, and follows the
        ' same pattern as the reports load above.
        oCurrentBatchesRunningDataTable = InstanceHolder1320.Apply(oBatchesSQL, ConnectionString, Holder1332.BuildPath(ResourceStrings.GetString(153459), DatabaseName, ResourceStrings.GetString(153767)))
        oBatchesSQL = Nothing

        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(153949))
        InstanceHolder12.Apply(Me, ErrorReporter.Invoke())
        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(154016))
        ' As with reports, zero rows changes only the logging. The batch grid is bound either way.
        If RowCounter.Apply(Ipe.Apply(oCurrentBatchesRunningDataTable)) = 0 Then
            jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(154073))
            SingletonHolder06611.Apply(Cedar.Apply(Me), oCurrentBatchesRunningDataTable)
            Marker0822.Invoke(Me, oCurrentBatchesRunningDataTable)
            Holder0853.Apply(BatchGridLocator.Apply(Me))
        Else
            SingletonHolder06611.Apply(Cedar.Apply(Me), oCurrentBatchesRunningDataTable)
            Marker0822.Invoke(Me, oCurrentBatchesRunningDataTable)
            Holder0853.Apply(BatchGridLocator.Apply(Me))
        End If

        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(154150))
        SelfReferenceHolder70.Log(ResourceStrings.GetString(154225))

        ' One SQL object is reused for all the count queries below. The query text and connection
        ' string are set again before every run, so each count runs its own query.
        Dim oElsavexValueDataSQL As jnClassSQL = InstanceHolder0802.Invoke()
        oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(154293))
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        ' The label changes only when the query returns code 0. On failure it keeps whatever text
        ' it already had.
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            InstanceHolder12419.Apply(SingletonHolder1243.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue))
            ' If the formatted text compares equal to an empty string, the fallback text is shown
            ' so the label is not left blank. The case-sensitivity of the comparison comes from a
            ' settings flag.
            If SelfHolder0193.Compare(SingletonMarker054.Apply(SingletonHolder1243.Apply(Me)), "", SettingsReader.GetFlag(20308) <> 0) = 0 Then
                InstanceHolder12419.Apply(SingletonHolder1243.Apply(Me), ResourceStrings.GetString(5832))
            End If
        End If

        oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(154435))
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            InstanceHolder12419.Apply(SingletonHolder0955.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue))
            If SelfHolder0193.Compare(SingletonMarker054.Apply(SingletonHolder0955.Apply(Me)), "", SettingsReader.GetFlag(20312) <> 0) = 0 Then
                InstanceHolder12419.Apply(SingletonHolder0955.Apply(Me), ResourceStrings.GetString(5832))
            End If
        End If

        ' These defaults from settings are replaced only by successful queries. They are used only
        ' when both queries succeed.
        Dim firstCount As Long = SettingsReader.GetFlag(20316)
        Dim secondCount As Long = SettingsReader.GetFlag(20320)
        oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(154560))
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            firstCount = AcaciaSlot.Invoke(oElsavexValueDataSQL._LastReturnValue)

            ' The second query runs only after the first one succeeds. If either fails, the
            ' combined label is left unchanged.
            oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(154856))
            oElsavexValueDataSQL._ConnectionString = ConnectionString
            QuotaMarker.Apply(oElsavexValueDataSQL)
            If oElsavexValueDataSQL._LastReturnCode = 0 Then
                secondCount = AcaciaSlot.Invoke(oElsavexValueDataSQL._LastReturnValue)
                ' The label shows the sum of the two counts. For example, 3 from the first query
                ' and 4 from the second display as 7.
                InstanceHolder12419.Apply(InstanceHolder1046.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), firstCount + secondCount))
                If SelfHolder0193.Compare(SingletonMarker054.Apply(InstanceHolder1046.Apply(Me)), "", SettingsReader.GetFlag(20324) <> 0) = 0 Then
                    InstanceHolder12419.Apply(InstanceHolder1046.Apply(Me), ResourceStrings.GetString(5832))
                End If
            End If
        End If

        oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(155142))
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            InstanceHolder12419.Apply(SingletonHolder1346.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue))
            If SelfHolder0193.Compare(SingletonMarker054.Apply(SingletonHolder1346.Apply(Me)), "", SettingsReader.GetFlag(20328) <> 0) = 0 Then
                InstanceHolder12419.Apply(SingletonHolder1346.Apply(Me), ResourceStrings.GetString(5832))
            End If
        End If

        ' This is the same query as the second part of the combined total. It runs again here to
        ' fill its own label.
        oElsavexValueDataSQL._CommandQuery = Holder1332.BuildPath(ResourceStrings.GetString(154248), DatabaseName, ResourceStrings.GetString(154856))
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            InstanceHolder12419.Apply(SingletonHolder05013.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue))
            If SelfHolder0193.Compare(SingletonMarker054.Apply(SingletonHolder05013.Apply(Me)), "", SettingsReader.GetFlag(20332) <> 0) = 0 Then
                InstanceHolder12419.Apply(SingletonHolder05013.Apply(Me), ResourceStrings.GetString(5832))
            End If
        End If

        Dim firstQueryPart As String = Holder1332.BuildPath(ResourceStrings.GetString(155424), DatabaseName, ResourceStrings.GetString(155511))
        Dim secondQueryPart As String = Holder1332.BuildPath(ResourceStrings.GetString(155739), DatabaseName, ResourceStrings.GetString(155826))
        ' The array length comes from a settings flag. Each index assigned below must be lower
        ' than that length, or the assignment throws an IndexOutOfRangeException.
        Dim queryParts(SettingsReader.GetFlag(20336) - 1) As String
        queryParts(SettingsReader.GetFlag(20340)) = ResourceStrings.GetString(156056)
        queryParts(SettingsReader.GetFlag(20344)) = firstQueryPart
        queryParts(SettingsReader.GetFlag(20348)) = ResourceStrings.GetString(156101)
        queryParts(SettingsReader.GetFlag(20352)) = secondQueryPart
        queryParts(SettingsReader.GetFlag(20356)) = ResourceStrings.GetString(156116)
        ' The five pieces are combined into one query, so the two database-qualified parts sit
        ' between the three fixed fragments in the order set by the index flags.
        Dim countQuery As String = SharedHolder107.Invoke(queryParts)
        oElsavexValueDataSQL._CommandQuery = countQuery
        oElsavexValueDataSQL._ConnectionString = ConnectionString
        QuotaMarker.Apply(oElsavexValueDataSQL)
        If oElsavexValueDataSQL._LastReturnCode = 0 Then
            InstanceHolder12419.Apply(InstanceHolder03614.Apply(Me), Sentinel1372.Invoke(ResourceStrings.GetString(154420), oElsavexValueDataSQL._LastReturnValue))
            If SelfHolder0193.Compare(SingletonMarker054.Apply(InstanceHolder03614.Apply(Me)), "", SettingsReader.GetFlag(20360) <> 0) = 0 Then
                InstanceHolder12419.Apply(InstanceHolder03614.Apply(Me), ResourceStrings.GetString(5832))
            End If
        End If

        oElsavexValueDataSQL = Nothing
        jnlog = SelfReferenceHolder70.Log(ResourceStrings.GetString(156125))
    End Sub


    Private Sub CheckBoxXBoth_CheckedChanged(sender As Object, e As EventArgs)
        ' The handler acts only when the check state equals the configured value. Any other state
        ' change leaves both grids as they are.
        If CInt(SelfReferenceHolder129.Apply(InstanceHolder0795.Apply(Me))) = SettingsReader.GetFlag(20364) Then
            ' The same three settings are applied to both grids so they share the display when
            ' both are chosen.
            Holder063.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20368))
            Hematite.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20372))
            Sentinel70.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20376) <> 0)
            Holder063.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20380))
            Hematite.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20384))
            Sentinel70.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20388) <> 0)
        End If
    End Sub

    Private Sub CheckBoxXReports_CheckedChanged(sender As Object, e As EventArgs)
        If CInt(SelfReferenceHolder129.Apply(StaticHolder130.Apply(Me))) = SettingsReader.GetFlag(20392) Then
            ' Only the first grid gets the full layout here. The second grid receives only the
            ' boolean setting.
            Holder063.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20396))
            Hematite.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20400))
            Sentinel70.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20404) <> 0)
            Sentinel70.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20408) <> 0)
        End If
    End Sub

    Private Sub CheckBoxXBatches_CheckedChanged(sender As Object, e As EventArgs)
        If CInt(SelfReferenceHolder129.Apply(InstanceHolder13519.Apply(Me))) = SettingsReader.GetFlag(20412) Then
            ' This mirrors the reports handler. The first grid receives only the boolean setting
            ' and the second gets the full layout.
            Sentinel70.Apply(SentinelHolder005.Apply(Me), SettingsReader.GetFlag(20416) <> 0)
            Holder063.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20420))
            Hematite.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20424))
            Sentinel70.Apply(InstanceHolder01217.Apply(Me), SettingsReader.GetFlag(20428) <> 0)
        End If
    End Sub

End Class
