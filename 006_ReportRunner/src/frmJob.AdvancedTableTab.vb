' Builds the advanced-table tab as a stack of connection-info controls, one for each database
' table of the chosen report and of its subreports. The report file is copied into the unique temp
' folder and the copy is loaded with Crystal Reports. For each table the handler creates a
' ctrlDataConnectionInfo and places it at a running vertical offset. It fills the control from
' saved entries in the batch window's current XML data row when the table's caption matches one,
' and otherwise from the table's own connection properties. The form flags bReportAnalyzed and
' bAdvancedTablesSet gate the work: nothing is built before analysis, and a built panel is kept
' unless the user agrees to rebuild it.
Imports CrystalDecisions.CrystalReports.Engine
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Click handler for the advanced-table tab. It refuses to run before the report has been
    ''' analyzed, then rebuilds the tab page's controls. It reads the main report's tables first and
    ''' then the tables of subreports found in its sections, all laid out on one page.
    ''' </summary>
    Private Sub TabItemAdvancedTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabItemAdvancedTable.Click
        ' Without analysis there are no report details to show, so the user is told why and the
        ' basic tab selector is shown instead.
        If Not bReportAnalyzed Then
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(423280))
            JobBasicTabSelector.Show(Me, Me, Nothing)
            Exit Sub
        End If
        ' The locals are shared by the main-report pass and the subreport pass. nTopA carries the
        ' vertical position from one pass into the other, and nrValue keeps the index of a matched
        ' saved entry after its search loop ends.
        Dim rptDoc As ReportDocument
        Dim rTables As Tables
        Dim oATable As Table
        Dim sDSNC As String
        Dim bFound As Boolean
        Dim nrValue, nTopA, nSection As Integer
        Dim oDataConnectionControlAT As ctrlDataConnectionInfo
        Dim rSubDoc As ReportDocument
        Dim sDBType, sDBTypeCheck As String
        Dim nObject As Integer
        Dim rSECA As Section
        ' Work happens only when the value read from JobArchiveFormatList's control differs from
        ' resource 443487. The third argument of CompareString picks text (case-insensitive) or
        ' binary comparison, depending on a flag.
        If CompilerServices.Operators.CompareString(Convert.ToString(StaticHolder083.GetValue(JobArchiveFormatList.GetControl(Me))), StringResources.GetString(443487), IntConstants.GetFlag(109072) <> 0) <> 0 Then
            Me.LabelXSpecialFormulas.Text = ""
            Me.JnButtonShowSample.Visible = IntConstants.GetFlag(109076) <> 0
            Me.LabelNetworkWarning.Visible = IntConstants.GetFlag(109080) <> 0
            ' An already-built panel holds the user's edits, so the handler first asks a yes/no
            ' question. Only an answer equal to the flag value resets bAdvancedTablesSet and lets
            ' the rebuild below go ahead.
            If bAdvancedTablesSet Then
                If CInt(jnFunctions.jnMsgBoxYesorNoQuestion(StringResources.GetString(443496))) = IntConstants.GetFlag(109084) Then
                    bAdvancedTablesSet = IntConstants.GetFlag(109088) <> 0
                End If
            End If
            If Not bAdvancedTablesSet Then
                ' The archive-format combo's Enabled state is set from a flag while the panel is
                ' rebuilt. It is set again from another flag once the rebuild branch finishes.
                Me.ComboBoxArchiveFormat.Enabled = IntConstants.GetFlag(109092) <> 0
                ' Disposing a control removes it from its parent's collection while that
                ' collection is being enumerated, so one pass can leave controls behind. The outer
                ' loop repeats passes until the tab page is empty, which keeps old connection
                ' controls from mixing with the new ones.
                Do While Me.tabPage.Controls.Count <> 0
                    For Each oControl As Control In Me.tabPage.Controls
                        oControl.Dispose()
                    Next
                Loop
                ' If the report file is missing, nothing is loaded. The else branch reports the
                ' path, resets the job's report state and reselects a combo item.
                If IO.File.Exists(Me.TextBoxReportFileName.Text) Then
                    rptDoc = Nothing
                    rptDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                    ' These starting values are placeholders. sDSNC, bFound and nrValue are all
                    ' reassigned for every table before they are read. Masking with &HFF tests
                    ' only the low byte of the flag value.
                    sDSNC = StringResources.GetString(573)
                    bFound = (IntConstants.GetFlag(109096) And &HFF) <> 0
                    nrValue = IntConstants.GetFlag(109100)
                    ' The progress form is shown owned by this form and refreshed at once, so it
                    ' paints before the blocking load and table reads begin.
                    My.Forms.frmProgress.Show(Me)
                    My.Forms.frmProgress.Refresh()
                    ' bLoaded separates a failed load from a successful one. On failure the table
                    ' reading is skipped, but the Finally block still closes the document and
                    ' removes the progress form.
                    Dim bLoaded As Boolean = False
                    Try
                    My.Application.DoEvents()
                    Try
                        ' The file is copied to the unique temp folder under its own file name,
                        ' and the engine is then pointed at that copy rather than at the path in
                        ' the text box.
                        jnFunctions.jnCopyFile(Me.TextBoxReportFileName.Text, My.Application.gTempFolderUnique & StringResources.GetString(6679) & IO.Path.GetFileName(Me.TextBoxReportFileName.Text), IntConstants.GetFlag(109104) <> 0)
                        ' The OpenReportMethod is a flag value cast to the enum. The load path
                        ' must match the copy's path built on the line above, otherwise the load
                        ' fails and falls into the Catch.
                        rptDoc.Load(My.Application.gTempFolderUnique & StringResources.GetString(6679) & IO.Path.GetFileName(Me.TextBoxReportFileName.Text), CType(IntConstants.GetFlag(109108), CrystalDecisions.Shared.OpenReportMethod))
                        bLoaded = True
                    Catch ex As Exception
                        ' The warning names the original report path, not the temp copy, and
                        ' appends the exception message. Focus then moves to the archive-format
                        ' combo.
                        jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(9838) & Me.TextBoxReportFileName.Text & StringResources.GetString(9867) & ex.Message)
                        Dim bFocused As Boolean = Me.ComboBoxArchiveFormat.Focus()
                    End Try
                    If bLoaded Then
                    ' nTopA is the y position of the next control. nSection's value here is
                    ' replaced when the section loop starts.
                    nTopA = IntConstants.GetFlag(109112)
                    nSection = IntConstants.GetFlag(109116)
                    rTables = rptDoc.Database.Tables
                    ' One connection control is built for each table in the main report's database
                    ' collection.
                    For Each oATable In rTables
                        ' DoEvents between tables lets the progress form and the UI repaint during
                        ' a long enumeration.
                        My.Application.DoEvents()
                        oDataConnectionControlAT = New ctrlDataConnectionInfo()
                        ' The group box is placed at a flag-defined x and at the current running
                        ' y. The control itself gets no location.
                        oDataConnectionControlAT.GroupBox1.Location = New Point(IntConstants.GetFlag(109120), nTopA)
                        Dim grpConnection As GroupBox = oDataConnectionControlAT.GroupBox1
                        ' The array length is the flag value, because VB array bounds are upper
                        ' indexes (New String(n - 1) holds n items). The seven slots are filled at
                        ' flag-given indexes and joined into a caption. The caption holds resource
                        ' text, the report name without extension, the table location and the
                        ' trimmed value of table property 443949.
                        Dim sParts As String() = New String(IntConstants.GetFlag(109124) - 1) {}
                        sParts(IntConstants.GetFlag(109128)) = StringResources.GetString(443844)
                        sParts(IntConstants.GetFlag(109132)) = IO.Path.GetFileNameWithoutExtension(rptDoc.FileName)
                        sParts(IntConstants.GetFlag(109136)) = StringResources.GetString(443877)
                        sParts(IntConstants.GetFlag(109140)) = oATable.Location
                        sParts(IntConstants.GetFlag(109144)) = StringResources.GetString(443922)
                        sParts(IntConstants.GetFlag(109148)) = Trim(jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(443949)))
                        sParts(IntConstants.GetFlag(109152)) = StringResources.GetString(443962)
                        ' This caption is the key that the search below compares against saved
                        ' entries, so any change to its parts or order stops earlier saved entries
                        ' from matching.
                        grpConnection.Text = PartsJoiner.Join(sParts)
                        ' bFound is reset for each table so that a match from the previous table
                        ' cannot carry over.
                        bFound = (IntConstants.GetFlag(109156) And &HFF) <> 0
                        ' The search scans saved entry indexes from a flag value up to
                        ' NewsXmlLoader.gTableMax. Each index reads a field from the
                        ' XMLCurrentDataTable row selected by the job grid's current index. The
                        ' field name is built from resource 443969 plus the formatted index.
                        For nrValue = IntConstants.GetFlag(109160) To NewsXmlLoader.gTableMax Step IntConstants.GetFlag(109172)
                            ' The saved value is wrapped in resource 8566 on both sides before it
                            ' is compared with the caption. Exit For leaves nrValue at the
                            ' matching index. For example, if index 3 matches, the fields below
                            ' are read from the entries built with index 3. Without a match,
                            ' nrValue runs past gTableMax and is not used, because bFound stays
                            ' False.
                            If CompilerServices.Operators.CompareString(oDataConnectionControlAT.GroupBox1.Text, StringResources.GetString(8566) & ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(443969), IntegerToText.FormatIndex(nrValue))))) & StringResources.GetString(8566), IntConstants.GetFlag(109164) <> 0) = 0 Then
                                bFound = (IntConstants.GetFlag(109168) And &HFF) <> 0
                                Exit For
                            End If
                        Next
                        ' sDSNC holds the untrimmed value of property 443949. It drives both the
                        ' fallback branch and the list check after it, even when a saved entry was
                        ' found.
                        sDSNC = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(443949))
                        ' A matched saved entry overrides the report's own settings. The caption,
                        ' DSN and database come from fields 444026, 444063 and 444098 at index
                        ' nrValue. The ID and password come from fields 444143 and 444176.
                        If bFound Then
                            oDataConnectionControlAT.GroupBox1.Text = StringResources.GetString(8566) & ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444026), IntegerToText.FormatIndex(nrValue))))) & StringResources.GetString(8566)
                            oDataConnectionControlAT.cboDSN.Text = ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444063), IntegerToText.FormatIndex(nrValue)))))
                            oDataConnectionControlAT.txtDatabase.Text = ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444098), IntegerToText.FormatIndex(nrValue)))))
                            ' ID and password pass through ConnectionStringFormatter.Format with
                            ' an empty second argument before they are shown.
                            oDataConnectionControlAT.txtID.Text = ConnectionStringFormatter.Format(ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444143), IntegerToText.FormatIndex(nrValue))))), "")
                            oDataConnectionControlAT.txtPassword.Text = ConnectionStringFormatter.Format(ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444176), IntegerToText.FormatIndex(nrValue))))), "")
                        Else
                            ' Without a saved entry, the caption becomes the raw property value.
                            ' That value, upper-cased, chooses which table properties fill the
                            ' fields, compared against upper-cased resources.
                            oDataConnectionControlAT.GroupBox1.Text = sDSNC
                            sDBType = UCase(sDSNC)
                            ' Types 444221 and 444310, and any unmatched type, fill all four
                            ' fields from properties 444242, 444259, 444280 and 444289.
                            If CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444221)), IntConstants.GetFlag(109176) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444242))
                                oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444259))
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            ElseIf CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444310)), IntConstants.GetFlag(109180) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444242))
                                oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444259))
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            ElseIf CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444335)), IntConstants.GetFlag(109184) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444346))
                                oDataConnectionControlAT.txtDatabase.Text = ""
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            ElseIf CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444367)), IntConstants.GetFlag(109188) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444346))
                                oDataConnectionControlAT.txtDatabase.Text = ""
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            ElseIf CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444404)), IntConstants.GetFlag(109192) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444431))
                                oDataConnectionControlAT.txtDatabase.Text = ""
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            ElseIf CompilerServices.Operators.CompareString(sDBType, UCase(StringResources.GetString(444458)), IntConstants.GetFlag(109196) <> 0) = 0 Then
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444346))
                                oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444259))
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            Else
                                oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444242))
                                oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444259))
                                oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444280))
                                oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rptDoc, oATable.Location, StringResources.GetString(444289))
                            End If
                        End If
                        ' A second pass on the same type adjusts the control. Every type except
                        ' 444221 clears the items of the list reached through
                        ' DataSourceListAccess. Types 444335, 444367 and 444458 also set the
                        ' database box's visibility from a flag.
                        sDBTypeCheck = UCase(sDSNC)
                        If CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444221)), IntConstants.GetFlag(109200) <> 0) <> 0 Then
                            If CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444310)), IntConstants.GetFlag(109204) <> 0) = 0 Then
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                            ElseIf CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444335)), IntConstants.GetFlag(109208) <> 0) = 0 Then
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109212) <> 0
                            ElseIf CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444367)), IntConstants.GetFlag(109216) <> 0) = 0 Then
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109220) <> 0
                            ElseIf CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444404)), IntConstants.GetFlag(109224) <> 0) = 0 Then
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                            ElseIf CompilerServices.Operators.CompareString(sDBTypeCheck, UCase(StringResources.GetString(444458)), IntConstants.GetFlag(109228) <> 0) = 0 Then
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109232) <> 0
                            Else
                                ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                            End If
                        End If
                        ' The tab page takes ownership of the control. Setting the local to
                        ' Nothing only drops this method's reference. Each control moves nTopA
                        ' down by intTabAdvancedDataControlHeightForSpacing, so with start T and
                        ' spacing S the third control sits at T + 2S.
                        Me.tabPage.Controls.Add(oDataConnectionControlAT)
                        oDataConnectionControlAT = Nothing
                        nTopA += intTabAdvancedDataControlHeightForSpacing
                    Next
                    rSubDoc = Nothing
                    rSubDoc = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                    ' Sections and their report objects are walked by index. The bounds run from a
                    ' flag value up to Count minus a flag value, with flag steps. Subreport
                    ' controls continue from the nTopA reached after the main tables, so they
                    ' stack below them.
                    For nSection = IntConstants.GetFlag(109240) To rptDoc.ReportDefinition.Sections.Count - IntConstants.GetFlag(109236) Step IntConstants.GetFlag(109376)
                        For nObject = IntConstants.GetFlag(109248) To rptDoc.ReportDefinition.Sections(nSection).ReportObjects.Count - IntConstants.GetFlag(109244) Step IntConstants.GetFlag(109372)
                            ' The section is read again for every object. rSECA is cleared after
                            ' each object.
                            rSECA = rptDoc.ReportDefinition.Sections(nSection)
                            ' The kind is compared as an integer with a flag value. The cast to
                            ' SubreportObject on the next line relies on this test selecting only
                            ' subreport objects.
                            If CInt(rSECA.ReportObjects(nObject).Kind) = IntConstants.GetFlag(109252) Then
                                Dim oSubreport As SubreportObject = CType(rSECA.ReportObjects(nObject), SubreportObject)
                                ' OpenSubreport returns the subreport as its own ReportDocument,
                                ' whose Database.Tables are read the same way as the main
                                ' report's.
                                rSubDoc = oSubreport.OpenSubreport(oSubreport.SubreportName)
                                rTables = rSubDoc.Database.Tables
                                For Each oATable In rTables
                                    My.Application.DoEvents()
                                    oDataConnectionControlAT = New ctrlDataConnectionInfo()
                                    oDataConnectionControlAT.GroupBox1.Location = New Point(IntConstants.GetFlag(109256), nTopA)
                                    Dim grpSubConnection As GroupBox = oDataConnectionControlAT.GroupBox1
                                    Dim sSubParts As String() = New String(IntConstants.GetFlag(109260) - 1) {}
                                    ' The subreport caption uses prefix 444491 and the name from
                                    ' DriftwoodSlot.GetLocation over SubreportNameReader.GetName,
                                    ' without extension. Unlike the main report, the property
                                    ' 443949 value here is not trimmed, so surrounding spaces
                                    ' become part of the match key.
                                    sSubParts(IntConstants.GetFlag(109264)) = StringResources.GetString(444491)
                                    sSubParts(IntConstants.GetFlag(109268)) = IO.Path.GetFileNameWithoutExtension(DriftwoodSlot.GetLocation(SubreportNameReader.GetName(rSubDoc)))
                                    sSubParts(IntConstants.GetFlag(109272)) = StringResources.GetString(443877)
                                    sSubParts(IntConstants.GetFlag(109276)) = oATable.Location
                                    sSubParts(IntConstants.GetFlag(109280)) = StringResources.GetString(443922)
                                    sSubParts(IntConstants.GetFlag(109284)) = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(443949))
                                    sSubParts(IntConstants.GetFlag(109288)) = StringResources.GetString(443962)
                                    grpSubConnection.Text = PartsJoiner.Join(sSubParts)
                                    ' The saved-entry search uses the same field names and index
                                    ' range as for the main report, with the subreport caption as
                                    ' the key.
                                    bFound = (IntConstants.GetFlag(109292) And &HFF) <> 0
                                    For nrValue = IntConstants.GetFlag(109296) To NewsXmlLoader.gTableMax Step IntConstants.GetFlag(109308)
                                        If CompilerServices.Operators.CompareString(oDataConnectionControlAT.GroupBox1.Text, StringResources.GetString(8566) & ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(443969), IntegerToText.FormatIndex(nrValue))))) & StringResources.GetString(8566), IntConstants.GetFlag(109300) <> 0) = 0 Then
                                            bFound = (IntConstants.GetFlag(109304) And &HFF) <> 0
                                            Exit For
                                        End If
                                    Next
                                    sDSNC = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(443949))
                                    Dim sSubDBType As String
                                    ' The same field sources as the main-report pass apply, with
                                    ' each property read from the subreport document rather than
                                    ' from the main report.
                                    If bFound Then
                                        oDataConnectionControlAT.GroupBox1.Text = StringResources.GetString(8566) & ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444026), IntegerToText.FormatIndex(nrValue))))) & StringResources.GetString(8566)
                                        oDataConnectionControlAT.cboDSN.Text = ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444063), IntegerToText.FormatIndex(nrValue)))))
                                        oDataConnectionControlAT.txtDatabase.Text = ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444098), IntegerToText.FormatIndex(nrValue)))))
                                        oDataConnectionControlAT.txtID.Text = ConnectionStringFormatter.Format(ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444143), IntegerToText.FormatIndex(nrValue))))), "")
                                        oDataConnectionControlAT.txtPassword.Text = ConnectionStringFormatter.Format(ObjectTextConverter.ToStr(Token132.ToText(RowFieldReader.GetItem(DataRowLookup.GetRow(Ipe.GetRows(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), GridRowAndFilterReader.GetIndex(BatchJobGridAccess.GetJobGrid(BatchWindowAccess.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444176), IntegerToText.FormatIndex(nrValue))))), "")
                                    Else
                                        sDSNC = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(443949))
                                        oDataConnectionControlAT.GroupBox1.Text = sDSNC
                                        sSubDBType = UCase(sDSNC)
                                        ' The branches mirror the main report. The 444221, 444310
                                        ' and unmatched types read 444242 and 444259. The 444335
                                        ' and 444367 types read 444346 and clear the database box.
                                        ' The 444404 type reads 444431. The 444458 type reads
                                        ' 444346 and 444259.
                                        If CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444221)), IntConstants.GetFlag(109312) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444242))
                                            oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444259))
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444310)), IntConstants.GetFlag(109316) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444242))
                                            oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444259))
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444335)), IntConstants.GetFlag(109320) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444346))
                                            oDataConnectionControlAT.txtDatabase.Text = ""
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444367)), IntConstants.GetFlag(109324) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444346))
                                            oDataConnectionControlAT.txtDatabase.Text = ""
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444404)), IntConstants.GetFlag(109328) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444431))
                                            oDataConnectionControlAT.txtDatabase.Text = ""
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBType, UCase(StringResources.GetString(444458)), IntConstants.GetFlag(109332) <> 0) = 0 Then
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444346))
                                            oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444259))
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        Else
                                            oDataConnectionControlAT.cboDSN.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444242))
                                            oDataConnectionControlAT.txtDatabase.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444259))
                                            oDataConnectionControlAT.txtID.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444280))
                                            oDataConnectionControlAT.txtPassword.Text = jnCrystal.jnDatabaseGetTableProperty(rSubDoc, oATable.Location, StringResources.GetString(444289))
                                        End If
                                    End If
                                    Dim sSubDBTypeCheck As String = UCase(sDSNC)
                                    ' The same list clearing and database-box visibility rules as
                                    ' the main report apply, driven by the subreport table's
                                    ' untrimmed property value.
                                    If CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444221)), IntConstants.GetFlag(109336) <> 0) <> 0 Then
                                        If CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444310)), IntConstants.GetFlag(109340) <> 0) = 0 Then
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444335)), IntConstants.GetFlag(109344) <> 0) = 0 Then
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                            oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109348) <> 0
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444367)), IntConstants.GetFlag(109352) <> 0) = 0 Then
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                            oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109356) <> 0
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444404)), IntConstants.GetFlag(109360) <> 0) = 0 Then
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                        ElseIf CompilerServices.Operators.CompareString(sSubDBTypeCheck, UCase(StringResources.GetString(444458)), IntConstants.GetFlag(109364) <> 0) = 0 Then
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                            oDataConnectionControlAT.txtDatabase.Visible = IntConstants.GetFlag(109368) <> 0
                                        Else
                                            ListClearer.Clear(ListItemsReader.GetItems(DataSourceListAccess.GetControl(oDataConnectionControlAT)))
                                        End If
                                    End If
                                    ' Subreport controls share the tab page and the running offset
                                    ' with the main-report controls.
                                    Me.tabPage.Controls.Add(oDataConnectionControlAT)
                                    oDataConnectionControlAT = Nothing
                                    nTopA += intTabAdvancedDataControlHeightForSpacing
                                Next
                                ' Each opened subreport document is closed and disposed after its
                                ' tables are read, before the object loop goes on.
                                rSubDoc.Close()
                                rSubDoc.Dispose()
                            End If
                            rSECA = Nothing
                        Next
                    Next
                    ' The panel is marked as built only after every table has been read with no
                    ' exception. A failed load leaves bAdvancedTablesSet as it was, so the next
                    ' click tries again.
                    bAdvancedTablesSet = IntConstants.GetFlag(109380) <> 0
                    End If
                    Finally
                    ' The Finally block closes and disposes the main report document and removes
                    ' the progress form, whether or not loading or reading threw. The next use of
                    ' My.Forms.frmProgress gets a fresh default instance.
                    rptDoc.Close()
                    rptDoc.Dispose()
                    My.Forms.frmProgress.Hide()
                    My.Forms.frmProgress.Dispose()
                    End Try
                    ' DoEvents here lets pending repaints and messages run once the progress form
                    ' is gone.
                    My.Application.DoEvents()
                Else
                    ' For a missing file, the message shows the path followed by resource text.
                    ' JobReportStateReset.Run then resets the job state, and the combo selects the
                    ' item at a flag-given index.
                    jnFunctions.jnMsgBoxOKInformation(Me.TextBoxReportFileName.Text & StringResources.GetString(3880))
                    JobReportStateReset.Run(Me)
                    Me.ComboBoxArchiveFormat.SelectedItem = ListItemByIndex.GetItem(Me.ComboBoxArchiveFormat.Items, IntConstants.GetFlag(109384))
                End If
                ' Both branches end by setting the combo text to the same resource string that the
                ' outer test compares with, and by setting Enabled from a flag.
                Me.ComboBoxArchiveFormat.Text = StringResources.GetString(443487)
                Me.ComboBoxArchiveFormat.Enabled = IntConstants.GetFlag(109388) <> 0
            End If
        End If
    End Sub
End Class
