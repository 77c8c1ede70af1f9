' Fills a WinForms panel with one connection-info control for each database table used by a
' Crystal report and by each of its subreports. Each control gets a composite name built from
' report, table and connection details, and that name is looked up in a saved XML data table. On a
' match, the stored server, database and decrypted credentials are shown; otherwise the values are
' read from the report itself. The connection type then decides whether the server list is cleared
' and the database box disabled. A module-level flag marks the panel as built, and later calls
' return early while it stays True.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module jnCrystal
#Region "Crystal Report Data Connections and Prompting"

    ''' <summary>
    ''' Builds the panel contents for one report file and sets bAdvancedDataConnectionInfoSet only
    ''' after every table of the report and its subreports has been added.
    ''' </summary>
    Friend Sub BuildDataConnectionControlsOnPanel(ByRef oPanelObject As Panel, strReportFileName As String)
        ' The saved connection file sits under the settings folder in DataConnectionInfo and is
        ' named after the report file name without its folder. Its first row is the lookup source
        ' for every table below.
        Dim strDataFileOld As String = gAppSettingsFolder & "\DataConnectionInfo\" & jnStandard.FileNameFromPath(strReportFileName) & ".xml"
        ClearCacheCR()
        ' ClearCacheCR runs even when the flag is set, but the panel itself is left untouched. The
        ' flag is only set at the end of a successful build, so this guard keeps a finished panel,
        ' including any edits the user made, from being rebuilt.
        If bAdvancedDataConnectionInfoSet = True Then Exit Sub
        ' Disposing a child control also removes it from the panel's collection, so a single For
        ' Each pass can skip controls. The outer loop repeats until the collection is empty.
        Do While oPanelObject.Controls.Count <> 0
            For Each oControl As Control In oPanelObject.Controls
                oControl.Dispose()
            Next
        Loop
        ' This check comes after the panel has been cleared, so a missing report leaves an empty
        ' panel. The flag stays False, so the next call tries again.
        If Not File.Exists(strReportFileName) Then
            MessageBox.Show(strReportFileName & "")
            Exit Sub
        End If
        Dim objDataClass As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        objDataClass = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Dim objTableCollection As CrystalDecisions.CrystalReports.Engine.Tables
        Dim objTable As CrystalDecisions.CrystalReports.Engine.Table
        Dim strConnectionType As String = ""
        Dim bTemp As Boolean = False
        Dim intX As Integer = 20
        ' The Try starts before the wait form is shown. This way the Finally closes both the wait
        ' form and the report document even when loading or reading the XML throws.
        Try
        frmPleaseWait.Show()
        frmPleaseWait.Refresh()
        ClearCacheCR()
        ' OpenReportByTempCopy makes the engine work on a temporary copy rather than the report
        ' file itself.
        objDataClass.Load(strReportFileName, OpenReportMethod.OpenReportByTempCopy)
        ClearCacheCR()
        Dim dt As DataTable = New DataTable
        dt = New DataTable
        ' Only dt.Rows(0) is read below. The saved data is laid out as numbered columns in a
        ' single row, with entries numbered 1 to NewsXmlLoader.gTableMax.
        dt = readXMLDataTable(strDataFileOld)
        ' intY starts at 0 and grows by intDataControlHeightForSpacing for each added control, so
        ' the controls stack vertically. With a spacing of 120, the third control's group box
        ' would sit at y = 240.
        Dim intY As Integer
        Dim intSection As Integer
        objTableCollection = objDataClass.Database.Tables
        Dim objDataControlX As ctrlDataConnectionInfo
        Dim objSubReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
        For Each objTable In objTableCollection
            ClearCacheCR()
            objDataControlX = New ctrlDataConnectionInfo
            objDataControlX.GroupBoxDataInfo.Location = New Point(3, intY)
            ' This composite name is the key compared with the saved TableName columns. Changing
            ' how it is built stops earlier saved entries from matching.
            objDataControlX.GroupBoxDataInfo.Name = "" & jnStandard.FileNameFromPath(objDataClass.FileName) & "" & objTable.Name & "" & Trim(ExtractTable(objDataClass, objTable.Name, "")) & ""
            bTemp = False
            ' On a match, Exit For leaves intX at the matching entry number, and the column reads
            ' below depend on that. If nothing matches, intX ends at gTableMax + 1, but it is not
            ' used because bTemp stays False.
            For intX = 1 To NewsXmlLoader.gTableMax
                If objDataControlX.GroupBoxDataInfo.Name = "" & Trim(dt.Rows(0).Item("TableName" & intX.ToString).ToString) & "" Then
                    bTemp = True
                    Exit For
                End If
            Next
            ' strConnectionType is always read from the report, even when saved values are used.
            ' This lets the second Select Case below adjust the controls the same way in both
            ' cases.
            strConnectionType = ExtractTable(objDataClass, objTable.Name, "")
            If bTemp Then
                ' Saved values come from the numbered columns for entry intX. The user ID and
                ' password are stored encrypted and are passed through jnStandard.Decrypt before
                ' being shown.
                objDataControlX.GroupBoxDataInfo.Text = "" & Trim(dt.Rows(0).Item("" & intX.ToString).ToString) & ""
                objDataControlX.textServer.Text = Trim(dt.Rows(0).Item("" & intX.ToString).ToString)
                objDataControlX.textDatabase.Text = Trim(dt.Rows(0).Item("" & intX.ToString).ToString)
                objDataControlX.textUserID.Text = jnStandard.Decrypt(Trim(dt.Rows(0).Item("" & intX.ToString).ToString), "")
                objDataControlX.textPassword.Text = jnStandard.Decrypt(Trim(dt.Rows(0).Item("" & intX.ToString).ToString), "")
            Else
                ' With no saved entry, the group box caption shows the connection type. Each field
                ' is filled from the report's own table details through ExtractTable, depending on
                ' that type.
                objDataControlX.GroupBoxDataInfo.Text = strConnectionType
                Select Case UCase(strConnectionType)
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        ' For these connection types, the database field is left blank instead of
                        ' being read from the report.
                        objDataControlX.textDatabase.Text = ""
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ""
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ""
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case CLStrg("")
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                    Case Else
                        objDataControlX.textServer.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textDatabase.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textUserID.Text = ExtractTable(objDataClass, objTable.Name, "")
                        objDataControlX.textPassword.Text = ExtractTable(objDataClass, objTable.Name, "")
                End Select
            End If
            ' This second pass sets what the user can edit. Most types clear the server control's
            ' preset items, and some also disable the database box. The first case keeps the
            ' preset items and leaves everything enabled.
            Select Case UCase(strConnectionType)
                Case CLStrg("")
                Case CLStrg("")
                    objDataControlX.textServer.Items.Clear()
                Case CLStrg("")
                    objDataControlX.textServer.Items.Clear()
                    objDataControlX.textDatabase.Enabled = False
                Case CLStrg("")
                    objDataControlX.textServer.Items.Clear()
                    objDataControlX.textDatabase.Enabled = False
                Case CLStrg("")
                    objDataControlX.textServer.Items.Clear()
                Case CLStrg("")
                    objDataControlX.textServer.Items.Clear()
                    objDataControlX.textDatabase.Enabled = False
                Case Else
                    objDataControlX.textServer.Items.Clear()
            End Select
            ' The control is added to the panel before the local reference is dropped, so the
            ' panel keeps it alive. intY then moves down for the next table.
            oPanelObject.Controls.Add(objDataControlX)
            objDataControlX = Nothing
            intY = intY + intDataControlHeightForSpacing
        Next

        ' Subreports are found by walking every report object in every section. Their tables
        ' continue the same intY sequence, so their controls stack below the main report's
        ' controls.
        objSubReport = Nothing
        Dim nSectionMax As Integer = objDataClass.ReportDefinition.Sections.Count - 1
        For intSection = 0 To nSectionMax
            For intObject As Integer = 0 To objDataClass.ReportDefinition.Sections(intSection).ReportObjects.Count - 1
                Dim objSection As CrystalDecisions.CrystalReports.Engine.Section = objDataClass.ReportDefinition.Sections(intSection)
                If objSection.ReportObjects(intObject).Kind = ReportObjectKind.SubreportObject Then
                    Dim objSubReportObject As CrystalDecisions.CrystalReports.Engine.SubreportObject = CType(objSection.ReportObjects(intObject), CrystalDecisions.CrystalReports.Engine.SubreportObject)
                    objSubReport = Nothing
                    ' OpenSubreport returns a separate ReportDocument for the subreport. Its
                    ' tables are handled exactly as the main report's tables are, against the same
                    ' saved row.
                    objSubReport = objSubReportObject.OpenSubreport(objSubReportObject.SubreportName)
                    objTableCollection = objSubReport.Database.Tables
                    For Each objTable In objTableCollection
                        ClearCacheCR()
                        objDataControlX = New ctrlDataConnectionInfo
                        objDataControlX.GroupBoxDataInfo.Location = New Point(3, intY)
                        ' Subreport keys use the subreport's Name rather than a file path, so
                        ' saved entries for subreport tables must match that form.
                        objDataControlX.GroupBoxDataInfo.Name = "" & jnStandard.FileNameFromPath(objSubReport.Name) & "" & objTable.Name & "" & ExtractTable(objSubReport, objTable.Name, "") & ""
                        bTemp = False
                        For intX = 1 To NewsXmlLoader.gTableMax
                            If objDataControlX.GroupBoxDataInfo.Name = "" & Trim(dt.Rows(0).Item("TableName" & intX.ToString).ToString) & "" Then
                                bTemp = True
                                Exit For
                            End If
                        Next
                        strConnectionType = ExtractTable(objSubReport, objTable.Name, "")
                        If bTemp Then
                            objDataControlX.GroupBoxDataInfo.Text = "" & Trim(dt.Rows(0).Item("" & intX.ToString).ToString) & ""
                            objDataControlX.textServer.Text = Trim(dt.Rows(0).Item("" & intX.ToString).ToString)
                            objDataControlX.textDatabase.Text = Trim(dt.Rows(0).Item("" & intX.ToString).ToString)
                            objDataControlX.textUserID.Text = jnStandard.Decrypt(Trim(dt.Rows(0).Item("" & intX.ToString).ToString), "")
                            objDataControlX.textPassword.Text = jnStandard.Decrypt(Trim(dt.Rows(0).Item("" & intX.ToString).ToString), "")
                        Else
                            strConnectionType = ExtractTable(objSubReport, objTable.Name, "")
                            objDataControlX.GroupBoxDataInfo.Text = strConnectionType
                            Select Case UCase(strConnectionType)
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ""
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ""
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ""
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case CLStrg("")
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                                Case Else
                                    objDataControlX.textServer.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textDatabase.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textUserID.Text = ExtractTable(objSubReport, objTable.Name, "")
                                    objDataControlX.textPassword.Text = ExtractTable(objSubReport, objTable.Name, "")
                            End Select
                        End If
                        Select Case UCase(strConnectionType)
                            Case CLStrg("")
                            Case CLStrg("")
                                objDataControlX.textServer.Items.Clear()
                            Case CLStrg("")
                                objDataControlX.textServer.Items.Clear()
                                objDataControlX.textDatabase.Enabled = False
                            Case CLStrg("")
                                objDataControlX.textServer.Items.Clear()
                                objDataControlX.textDatabase.Enabled = False
                            Case CLStrg("")
                                objDataControlX.textServer.Items.Clear()
                            Case CLStrg("")
                                objDataControlX.textServer.Items.Clear()
                                objDataControlX.textDatabase.Enabled = False
                            Case Else
                                objDataControlX.textServer.Items.Clear()
                        End Select
                        oPanelObject.Controls.Add(objDataControlX)
                        objDataControlX = Nothing
                        intY = intY + intDataControlHeightForSpacing
                    Next
                    ' Each opened subreport is closed and disposed once its tables are on the
                    ' panel, before the scan moves on to the next report object.
                    objSubReport.Close()
                    objSubReport.Dispose()
                End If
                objSection = Nothing
            Next
        Next

        ' Reached only when every table has been processed without an exception. An exception
        ' skips this line, so the next call rebuilds the panel from scratch.
        bAdvancedDataConnectionInfoSet = True

        Finally
        ' Runs whether or not the build succeeded, releasing the loaded report and its temporary
        ' copy.
        objDataClass.Close()
        objDataClass.Dispose()

        frmPleaseWait.Close()
        frmPleaseWait.Dispose()
        End Try
        ' The cache is cleared once more after the document has been closed, also on the path
        ' where the report file was missing.
        ClearCacheCR()
    End Sub

#End Region
End Module
