' Loads one Crystal Reports file and writes a description of its design to an indented XML file
' next to it, returning only after every part has been written. Report-wide summary values and
' counts go on a Document element first. A modal dialog then runs, and its entries in the shared
' jnCrystal.myParameterArrayList decide which prompts are recorded, followed by the sorts, tables
' and links. After Document closes, the code walks each area, its sections and their objects,
' writing layout, format, border and kind-specific details. Option Compare Text makes every string
' "=" and Select Case below compare without regard to case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Xml
Imports Report_Runner.ComponentRegistry


Partial Public Class jnClassReportRunnerDocumentor


#Region "New getting objects and stats to push to HTML"


    ''' <summary>
    ''' Takes the full path of a report file and writes the XML to that path with ".xml" appended.
    ''' It must run where a modal form can be shown, because it opens TemplateListBox partway
    ''' through. There is no Catch, so any failure in loading, reading a property or writing the XML
    ''' reaches the caller as an exception after the Finally block has run. A normal return always
    ''' gives 0.
    ''' </summary>
    Public Function jnLoopReportGatherObjectsAndStatsToXML(ByVal strReportFileNameLong As String) As Integer
        ' Nothing later assigns the function name again, so a caller cannot use the return value
        ' to tell outcomes apart. Success is returning at all; failure is an exception.
        jnLoopReportGatherObjectsAndStatsToXML = 0

        Dim xmlSettings As New XmlWriterSettings()

        xmlSettings.Indent = True
        ' Indentation changes only the layout of the file, not its elements or attributes. The
        ' indent text comes from resource string 214256.
        xmlSettings.IndentChars = ResourceStrings.GetString(214256)

        ' The output name is the input path with ".xml" added, so "Sales.rpt" becomes
        ' "Sales.rpt.xml". XmlWriter.Create replaces any existing file with that name. Creation
        ' happens before the Try, so if it throws, the Finally block does not run and there is
        ' nothing to release.
        Dim xmlOutput As XmlWriter = XmlWriter.Create(strReportFileNameLong & ".xml", xmlSettings)
        ' Starts as Nothing so the Finally block can tell whether a ReportDocument was ever
        ' created before something failed.
        Dim rptReportBeingAnalyzed As ReportDocument = Nothing

        Try

            ' Writes the XML declaration. It has to come before the root element, since the writer
            ' allows only one document per file.
            xmlOutput.WriteStartDocument()

            xmlOutput.WriteStartElement("JN")

            ' A fresh GUID on every call, so two runs over the same unchanged report still produce
            ' different values here. Anything that compares outputs has to ignore this attribute.
            xmlOutput.WriteAttributeString("ReportUniqueSaveName", System.Guid.NewGuid().ToString)


            'open a report

            rptReportBeingAnalyzed = New ReportDocument
            ' If Load throws, control goes straight to Finally, and the file holds only the
            ' declaration and the opened root element.
            rptReportBeingAnalyzed.Load(strReportFileNameLong, OpenReportMethod.OpenReportByDefault)

            xmlOutput.WriteStartElement("Document")

            'ReportProperty
            If rptReportBeingAnalyzed.SummaryInfo.ReportAuthor IsNot Nothing Then
                ' Each summary property is checked for Nothing and replaced by an empty string. As
                ' a result, all five summary attributes appear on every Document element, whether
                ' or not the report sets them.
                xmlOutput.WriteAttributeString("ReportAuthor", rptReportBeingAnalyzed.SummaryInfo.ReportAuthor.ToString())
            Else
                xmlOutput.WriteAttributeString("ReportAuthor", "")
            End If

            'ReportProperty
            If rptReportBeingAnalyzed.SummaryInfo.ReportComments IsNot Nothing Then
                xmlOutput.WriteAttributeString("ReportComments", rptReportBeingAnalyzed.SummaryInfo.ReportComments.ToString())
            Else
                xmlOutput.WriteAttributeString("ReportComments", "")
            End If

            'ReportProperty
            If rptReportBeingAnalyzed.SummaryInfo.ReportTitle IsNot Nothing Then
                xmlOutput.WriteAttributeString("ReportTitle", rptReportBeingAnalyzed.SummaryInfo.ReportTitle.ToString())
            Else
                xmlOutput.WriteAttributeString("ReportTitle", "")
            End If

            'ReportProperty
            If rptReportBeingAnalyzed.SummaryInfo.ReportSubject IsNot Nothing Then
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(9821), rptReportBeingAnalyzed.SummaryInfo.ReportSubject.ToString())
            Else
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(9821), "")
            End If

            'ReportProperty
            If rptReportBeingAnalyzed.SummaryInfo.KeywordsInReport IsNot Nothing Then
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(116258), rptReportBeingAnalyzed.SummaryInfo.KeywordsInReport.ToString())
            Else
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(116258), "")
            End If

            ' These counts are report-wide totals taken before any loop runs. ReportObjects.Count
            ' here covers every object in the report. The per-section loops further down visit the
            ' same objects grouped by area and section, so the total should equal the number of
            ' object elements written later.
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699180), rptReportBeingAnalyzed.ReportDefinition.Areas.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699201), rptReportBeingAnalyzed.ReportDefinition.Sections.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699228), rptReportBeingAnalyzed.ReportDefinition.ReportObjects.Count.ToString())
            xmlOutput.WriteAttributeString("NumberOfDataSourceConnections", rptReportBeingAnalyzed.DataSourceConnections.Count.ToString())
            xmlOutput.WriteAttributeString("NumberOfGroups", rptReportBeingAnalyzed.DataDefinition.Groups.Count.ToString())
            ' The record and group selection formulas are written as their full text with no
            ' Nothing check, unlike the summary fields above. XmlWriter escapes characters such as
            ' "<", "&" and quotes inside attribute values, so a formula like {x} < 5 is stored as
            ' {x} &lt; 5 and reads back unchanged.
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(456249), rptReportBeingAnalyzed.DataDefinition.RecordSelectionFormula.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699319), rptReportBeingAnalyzed.DataDefinition.GroupSelectionFormula.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699348), rptReportBeingAnalyzed.DataDefinition.FormulaFields.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699375), rptReportBeingAnalyzed.DataDefinition.ParameterFields.Count.ToString())
            ' The other counts are written here too: an attribute can only be written before the element's first child.
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699677), rptReportBeingAnalyzed.DataDefinition.RunningTotalFields.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699714), rptReportBeingAnalyzed.DataDefinition.SQLExpressionFields.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699753), rptReportBeingAnalyzed.DataDefinition.SummaryFields.Count.ToString())
            xmlOutput.WriteAttributeString("NumberOfSorts", rptReportBeingAnalyzed.DataDefinition.SortFields.Count.ToString())
            ' The table and link counts match the number of child elements written by the table
            ' and link loops below, because those loops run over the same two collections.
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699871), rptReportBeingAnalyzed.Database.Tables.Count.ToString())
            xmlOutput.WriteAttributeString(ResourceStrings.GetString(700093), rptReportBeingAnalyzed.Database.Links.Count.ToString())

            ' Clearing the shared list before the dialog opens means entries left from an earlier
            ' report cannot match a parameter of this one. Only entries present once the dialog
            ' has closed take part in the matching below.
            jnCrystal.myParameterArrayList.Clear()

            ' The report path is handed to the form before ShowDialog. ShowDialog blocks this
            ' method until the user closes the form, so the XML file stays open and half written
            ' for as long as the dialog is up.
            My.Forms.TemplateListBox.strParameterPassedReportName = strReportFileNameLong
            My.Forms.TemplateListBox.ShowDialog()
            ' Close and Dispose release the form. The My.Forms default instance is created again
            ' on its next access, so the next report gets a new form rather than this one's state.
            My.Forms.TemplateListBox.Close()
            My.Forms.TemplateListBox.Dispose()

            ' The ReportPrompts element is written even when nothing matches, in which case it
            ' stays empty.
            xmlOutput.WriteStartElement("ReportPrompts")

            Dim x As Integer
            Dim y As Integer

            ' Every parameter is compared with every list entry, giving parameters times entries
            ' comparisons. A ReportPrompt is written for each matching pair, in parameter order.
            ' Example: with parameters A, B and C and list entries for C and A, the output holds A
            ' then C, and B is absent. Two entries that both match A produce two A elements.
            For x = 0 To rptReportBeingAnalyzed.DataDefinition.ParameterFields.Count - 1

                For y = 0 To jnCrystal.myParameterArrayList.Count - 1
                    ' The parameter name is compared with the value jnParseField extracts from the
                    ' entry using setting 157588 and ReportRunner.gSeparator. Because of Option
                    ' Compare Text, "Region" and "REGION" count as a match. The entry is parsed
                    ' again on every comparison rather than once per entry.
                    If rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).Name.ToString() = jnFunctions.jnParseField(jnCrystal.myParameterArrayList(y).ToString(), SettingsReader.GetFlag(157588), ReportRunner.gSeparator) Then
                        xmlOutput.WriteStartElement("ReportPrompt")
                        ' Every value from here down to the NumberOfBytes attribute is read from
                        ' the loaded report's parameter definition, not from the dialog's list
                        ' entry.
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).Name.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699425), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).FormulaName.ToString())
                        xmlOutput.WriteAttributeString("ParameterFieldUsage2", rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).ParameterFieldUsage2.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699451), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).ParameterFieldName.ToString())
                        xmlOutput.WriteAttributeString("ParameterValueKind", rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).ParameterValueKind.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(309213), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).ParameterType.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699491), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).HasCurrentValue.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699528), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).PromptText.ToString())
                        xmlOutput.WriteAttributeString("ParameterFieldDefaultValueDisplayType", rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).DefaultValueDisplayType.ToString())
                        ' This is the number of values currently set on the parameter in the
                        ' loaded report, which can be 0 if none is set.
                        xmlOutput.WriteAttributeString("NumberOfCurrentValuesSelected", rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).CurrentValues.Count.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), rptReportBeingAnalyzed.DataDefinition.ParameterFields(x).NumberOfBytes.ToString())
                        ' This is the only prompt attribute taken from the matched list entry
                        ' rather than from the report. It is parsed from the same entry as the
                        ' name check, but with setting 157596.
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699664), jnFunctions.jnParseField(jnCrystal.myParameterArrayList(y).ToString(), SettingsReader.GetFlag(157596), ReportRunner.gSeparator))
                        xmlOutput.WriteEndElement()
                    End If
                Next
            Next
            ' Closes ReportPrompts. Sort, table and link containers below are written as siblings
            ' of ReportPrompts inside Document.
            xmlOutput.WriteEndElement()
            ' ReportPrompts


            xmlOutput.WriteStartElement(ResourceStrings.GetString(699813))

            Dim intSort As Integer

            ' One child element per sort field, in the report's sort order. With no sorts, the
            ' container element is written empty.
            For intSort = 0 To rptReportBeingAnalyzed.DataDefinition.SortFields.Count - 1
                xmlOutput.WriteStartElement(ResourceStrings.GetString(699834))
                ' Name, formula name, kind and size come from the field being sorted on. Direction
                ' and type, two lines below, belong to the sort entry itself.
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).Field.Name.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699425), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).Field.FormulaName.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699843), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).Field.Kind.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).Field.NumberOfBytes.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699852), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).SortDirection.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309213), rptReportBeingAnalyzed.DataDefinition.SortFields(intSort).SortType.ToString())
                xmlOutput.WriteEndElement()
            Next

            xmlOutput.WriteEndElement()


            xmlOutput.WriteStartElement(ResourceStrings.GetString(699910))

            Dim intTable As Integer

            ' One element per table in the report's database definition. The connection values
            ' come from each table's own LogOnInfo, so tables that point at different servers show
            ' different values.
            For intTable = 0 To rptReportBeingAnalyzed.Database.Tables.Count - 1
                xmlOutput.WriteStartElement(ResourceStrings.GetString(699923))
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), rptReportBeingAnalyzed.Database.Tables(intTable).Name.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699980), rptReportBeingAnalyzed.Database.Tables(intTable).Location.ToString())
                ' ServerName is the only connection value checked for Nothing and written as an
                ' empty string when missing. DatabaseName, UserID and the rest are converted with
                ' ToString directly.
                If rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.ServerName IsNot Nothing Then
                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(699997), rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.ServerName.ToString())
                Else
                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(699997), "")
                End If
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700010), rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.DatabaseName.ToString())
                ' Only the user ID, integrated-security flag and connection type are taken from
                ' the logon details here. No password property is read.
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700031), rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.UserID.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700056), rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.IntegratedSecurity.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309213), rptReportBeingAnalyzed.Database.Tables(intTable).LogOnInfo.ConnectionInfo.Type.ToString())
                xmlOutput.WriteEndElement()
            Next

            xmlOutput.WriteEndElement()


            xmlOutput.WriteStartElement(ResourceStrings.GetString(700130))

            Dim intLink As Integer

            ' One element per table link, with the source and destination tables, the join type,
            ' and the field lists on each side.
            For intLink = 0 To rptReportBeingAnalyzed.Database.Links.Count - 1
                xmlOutput.WriteStartElement(ResourceStrings.GetString(700157))
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700166), rptReportBeingAnalyzed.Database.Links(intLink).SourceTable.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700189), rptReportBeingAnalyzed.Database.Links(intLink).DestinationTable.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700222), rptReportBeingAnalyzed.Database.Links(intLink).JoinType.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700239), rptReportBeingAnalyzed.Database.Links(intLink).SourceFields.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700264), rptReportBeingAnalyzed.Database.Links(intLink).DestinationFields.ToString())
                xmlOutput.WriteEndElement()
            Next

            xmlOutput.WriteEndElement()

            ' Closes Document, so the area tree written next is a direct child of the root, beside
            ' Document rather than inside it.
            xmlOutput.WriteEndElement()

            ' The container for the layout tree. Its nesting runs area, sections container,
            ' section, objects container, object, details element. Each level closes two elements
            ' at the end of its loop body.
            xmlOutput.WriteStartElement(ResourceStrings.GetString(700299))

            Dim intArea As Integer
            Dim intSection As Integer
            Dim intObject As Integer

            ' Area, section and object elements each carry their zero-based position within their
            ' parent and a new GUID. For example, the second section of the first area gets area
            ' index 0 and section index 1. Positions repeat between runs; the GUIDs do not.
            For intArea = 0 To rptReportBeingAnalyzed.ReportDefinition.Areas.Count - 1
                xmlOutput.WriteStartElement(ResourceStrings.GetString(700310))
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700319), rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Name.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700330), intArea.ToString())
                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700337), System.Guid.NewGuid().ToString)
                ' Opens the sections container inside the area element. It is closed together with
                ' the area at the end of the area loop.
                xmlOutput.WriteStartElement(ResourceStrings.GetString(700348))

                For intSection = 0 To rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections.Count - 1
                    xmlOutput.WriteStartElement(ResourceStrings.GetString(700365))
                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(700380), rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).Name.ToString())
                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(700391), intSection.ToString())
                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(700398), System.Guid.NewGuid().ToString)
                    ' Opens the objects container for this section. It and the section element are
                    ' both closed after the object loop.
                    xmlOutput.WriteStartElement(ResourceStrings.GetString(700409))

                    For intObject = 0 To rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects.Count - 1
                        ' The object element holds the name, position and GUID. Its details
                        ' element, opened two lines below, holds the kind, the geometry and the
                        ' format and border children.
                        xmlOutput.WriteStartElement(ResourceStrings.GetString(700424))
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700437), rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700448), intObject.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700455), System.Guid.NewGuid().ToString)
                        xmlOutput.WriteStartElement(ResourceStrings.GetString(700466))
                        ' The kind string written here is read again for the Select Case further
                        ' down, which picks the kind-specific attributes.
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(699843), rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Kind.ToString())

                        ' Caches the object as the base ReportObject type for the geometry, format
                        ' and border reads. These properties exist on every kind, so this part is
                        ' written for every object before the kind-specific part.
                        Dim ob As ReportObject = rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject)
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700489), ob.Left.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700496), ob.Top.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700505), ob.Width.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700516), ob.Height.ToString())

                        ' The format element is written for every object. It records alignment,
                        ' can-grow, close-at-page-break, keep-together, suppress and the CSS
                        ' class.
                        Dim objFormat As ObjectFormat = ob.ObjectFormat
                        xmlOutput.WriteStartElement(ResourceStrings.GetString(700529))
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700562), objFormat.HorizontalAlignment.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700601), objFormat.EnableCanGrow.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700642), objFormat.EnableCloseAtPageBreak.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700675), objFormat.EnableKeepTogether.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700700), objFormat.EnableSuppress.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700717), objFormat.CssClass.ToString())
                        xmlOutput.WriteEndElement()
                        ' Setting the local variables to Nothing only drops this method's
                        ' reference; the report still owns the format and border objects.
                        objFormat = Nothing

                        Dim rptBorder As Border = ob.Border
                        xmlOutput.WriteStartElement(ResourceStrings.GetString(700734))
                        ' Each color is stored both as a single signed ARGB integer and as
                        ' separate channels. Opaque white (A, R, G and B all 255) gives -1, and
                        ' opaque black (A=255 with R, G and B at 0) gives -16777216. The separate
                        ' A, R, G and B attributes let a reader avoid decoding the packed value.
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700747), rptBorder.BackgroundColor.ToArgb().ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700786), rptBorder.BackgroundColor.A.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700819), rptBorder.BackgroundColor.R.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700852), rptBorder.BackgroundColor.G.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700885), rptBorder.BackgroundColor.B.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700918), rptBorder.BorderColor.ToArgb().ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(203806), rptBorder.BorderColor.A.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(203819), rptBorder.BorderColor.R.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(203832), rptBorder.BorderColor.G.ToString())
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(203845), rptBorder.BorderColor.B.ToString())
                        ' The four sides of the border are written separately, since each can have
                        ' its own line style.
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700937), rptBorder.LeftLineStyle.ToString)
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700964), rptBorder.TopLineStyle.ToString)
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(700993), rptBorder.RightLineStyle.ToString)
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(701018), rptBorder.BottomLineStyle.ToString)
                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(701049), rptBorder.HasDropShadow.ToString)
                        xmlOutput.WriteEndElement()
                        rptBorder = Nothing
                        ob = Nothing

                        ' The kind name is compared with resource strings. Thanks to Option
                        ' Compare Text this ignores case. There is no Case Else, so a kind
                        ' matching none of the cases gets only the common attributes, format and
                        ' border written above.
                        Select Case rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Kind.ToString()

                            Case ResourceStrings.GetString(697965)
                                ' The object is looked up again by name through the report-wide
                                ' ReportObjects collection, then cast with CType. This finds the
                                ' same object only if names are unique across the report. CType
                                ' throws InvalidCastException if the named object is not a
                                ' TextObject.
                                Dim txtObject As TextObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), TextObject)
                                ' The text content comes first, then the color in the same
                                ' packed-plus-channels form used for the border.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(109834), txtObject.Text.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700918), txtObject.Color.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203806), txtObject.Color.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203819), txtObject.Color.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203832), txtObject.Color.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203845), txtObject.Color.B.ToString())
                                ' Font.ToString gives one summary string. The element that follows
                                ' breaks the same font into separate name, style, size and flag
                                ' attributes, so a reader does not have to parse the summary.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701070), txtObject.Font.ToString())
                                Dim fntText As Font = txtObject.Font
                                xmlOutput.WriteStartElement(ResourceStrings.GetString(701079))
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), fntText.Name.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701108), fntText.OriginalFontName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701133), fntText.Style.ToString())
                                ' Size is in the font's own unit, while SizeInPoints is always in
                                ' points. The two match only when the font's unit is points.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701144), fntText.Size.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701163), fntText.SizeInPoints.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701184), fntText.Bold.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701193), fntText.Italic.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701206), fntText.Strikeout.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701225), fntText.Underline.ToString())
                                ' Font.Height is the line spacing of the font in pixels, a
                                ' separate value from the point size written above.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701244), fntText.Height.ToString())
                                ' GdiCharSet is the character-set byte the font would use under
                                ' GDI.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701279), fntText.GdiCharSet.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701300), fntText.FontFamily.Name)
                                xmlOutput.WriteEndElement()
                                fntText = Nothing
                                txtObject = Nothing

                            Case ResourceStrings.GetString(701321)
                                Dim blobObject As BlobFieldObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), BlobFieldObject)

                            Case ResourceStrings.GetString(701352)
                                Dim boxObject As BoxObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), BoxObject)
                                ' Box objects record a right and bottom edge plus an end section
                                ' name, because a box can start in one section and end in another.
                                ' The extend-to-bottom flag is written alongside.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701371), boxObject.Bottom.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701384), boxObject.Right.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701395), boxObject.EndSectionName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701424), boxObject.EnableExtendToBottomOfSection.ToString())
                                ' Fill color and line color each get the packed ARGB value and the
                                ' separate channels, in the same form as the border colors.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701483), boxObject.FillColor.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701520), boxObject.FillColor.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701551), boxObject.FillColor.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701582), boxObject.FillColor.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701613), boxObject.FillColor.B.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701644), boxObject.LineColor.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701681), boxObject.LineColor.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701712), boxObject.LineColor.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701743), boxObject.LineColor.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701774), boxObject.LineColor.B.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701805), boxObject.LineStyle.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701824), boxObject.LineThickness.ToString())
                                boxObject = Nothing

                            Case ResourceStrings.GetString(701851)
                                Dim chartObject As ChartObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), ChartObject)

                            Case ResourceStrings.GetString(701874)
                                Dim crossTabObject As CrossTabObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), CrossTabObject)

                            Case ResourceStrings.GetString(701903)
                                Dim rptCrrtDrpgObjct As DrawingObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), DrawingObject)
                                ' Drawing objects get the same edge, end-section, line color, line
                                ' style and thickness attributes as a box, but no fill color.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701371), rptCrrtDrpgObjct.Bottom.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701384), rptCrrtDrpgObjct.Right.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701395), rptCrrtDrpgObjct.EndSectionName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701424), rptCrrtDrpgObjct.EnableExtendToBottomOfSection.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701644), rptCrrtDrpgObjct.LineColor.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701681), rptCrrtDrpgObjct.LineColor.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701712), rptCrrtDrpgObjct.LineColor.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701743), rptCrrtDrpgObjct.LineColor.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701774), rptCrrtDrpgObjct.LineColor.B.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701805), rptCrrtDrpgObjct.LineStyle.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701824), rptCrrtDrpgObjct.LineThickness.ToString())
                                rptCrrtDrpgObjct = Nothing

                            Case ResourceStrings.GetString(698081)
                                ' A field heading gets its text, the name of the field object it
                                ' heads, its color and its font, in the same form as a text
                                ' object.
                                Dim hdgObject As FieldHeadingObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), FieldHeadingObject)
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(109834), hdgObject.Text.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701930), hdgObject.FieldObjectName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(700918), hdgObject.Color.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203806), hdgObject.Color.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203819), hdgObject.Color.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203832), hdgObject.Color.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(203845), hdgObject.Color.B.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701070), hdgObject.Font.ToString())
                                Dim fntHeading As Font = hdgObject.Font
                                xmlOutput.WriteStartElement(ResourceStrings.GetString(701079))
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), fntHeading.Name.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701108), fntHeading.OriginalFontName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701133), fntHeading.Style.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701144), fntHeading.Size.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701163), fntHeading.SizeInPoints.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701184), fntHeading.Bold.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701193), fntHeading.Italic.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701206), fntHeading.Strikeout.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701225), fntHeading.Underline.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701244), fntHeading.Height.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701279), fntHeading.GdiCharSet.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701300), fntHeading.FontFamily.Name)
                                xmlOutput.WriteEndElement()
                                fntHeading = Nothing
                                hdgObject = Nothing

                            Case ResourceStrings.GetString(698118)
                                ' A field object gets its color and font summary, a full field
                                ' format element, a font element, and then one element describing
                                ' where its value comes from.
                                Dim fldObject As FieldObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), FieldObject)
                                With fldObject
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(700918), .Color.ToArgb().ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(203806), .Color.A.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(203819), .Color.R.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(203832), .Color.G.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(203845), .Color.B.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701070), .Font.ToString())

                                    ' All six sub-formats (boolean, common, date, date-time,
                                    ' numeric and time) are written for every field, whatever its
                                    ' value type. A numeric field therefore still carries date and
                                    ' time attributes, and those are not a sign that the field
                                    ' holds dates.
                                    Dim fmtField As FieldFormat = .FieldFormat
                                    With fmtField
                                        xmlOutput.WriteStartElement(ResourceStrings.GetString(701975))
                                        xmlOutput.WriteAttributeString(ResourceStrings.GetString(702018), .ToString())

                                        Dim fmtBoolean As BooleanFieldFormat = fmtField.BooleanFormat
                                        Dim fmtCommon As CommonFieldFormat = fmtField.CommonFormat
                                        Dim fmtDate As DateFieldFormat = fmtField.DateFormat
                                        Dim fmtDateTime As DateTimeFieldFormat = fmtField.DateTimeFormat
                                        Dim fmtNumeric As NumericFieldFormat = fmtField.NumericFormat
                                        Dim fmtTime As TimeFieldFormat = fmtField.TimeFormat

                                        With fmtBoolean
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702031), .OutputType.ToString())
                                        End With

                                        With fmtCommon
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702066), .EnableSuppressIfDuplicated.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702131), .EnableUseSystemDefaults.ToString())
                                        End With

                                        With fmtDate
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702190), .DayFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702205), .MonthFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702224), .YearFormat.ToString())
                                        End With

                                        With fmtDateTime
                                            ' The date-time format nests its own date and time
                                            ' formats. Their parts are written here under separate
                                            ' resource-string attribute names from those used for
                                            ' the standalone date and time formats.
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702241), .DateFormat.DayFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702264), .DateFormat.MonthFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702291), .DateFormat.YearFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702316), .TimeFormat.TimeBase.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702349), .DateTimeSeparator.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702384), .TimeFormat.AMPMFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702421), .TimeFormat.HourFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702458), .TimeFormat.MinuteFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702499), .TimeFormat.SecondFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702540), .TimeFormat.AMString.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702595), .TimeFormat.HourMinuteSeparator.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702654), .TimeFormat.MinuteSecondSeparator.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702687), .TimeFormat.PMString.ToString())
                                        End With

                                        With fmtNumeric
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702720), .CurrencySymbolFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702763), .NegativeFormat.ToString())
                                            ' DecimalPlaces and RoundingFormat are written as
                                            ' separate attributes, since the number of places
                                            ' shown and the rounding applied are set
                                            ' independently.
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702806), .DecimalPlaces.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702847), .RoundingFormat.ToString())
                                        End With

                                        With fmtTime
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702890), .TimeBase.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702915), .AMPMFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702944), .HourFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(702973), .MinuteFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703006), .SecondFormat.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703039), .AMString.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703086), .HourMinuteSeparator.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703137), .MinuteSecondSeparator.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703162), .PMString.ToString())
                                        End With

                                        xmlOutput.WriteEndElement()
                                    End With

                                    Dim fntField As Font = .Font
                                    xmlOutput.WriteStartElement(ResourceStrings.GetString(701079))
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), fntField.Name.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701108), fntField.OriginalFontName.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701133), fntField.Style.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701144), fntField.Size.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701163), fntField.SizeInPoints.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701184), fntField.Bold.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701193), fntField.Italic.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701206), fntField.Strikeout.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701225), fntField.Underline.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701244), fntField.Height.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701279), fntField.GdiCharSet.ToString())
                                    xmlOutput.WriteAttributeString(ResourceStrings.GetString(701300), fntField.FontFamily.Name)
                                    xmlOutput.WriteEndElement()
                                    fntField = Nothing

                                    ' Picks the data source definition by its kind name, again
                                    ' ignoring case. There is no Case Else, so a field whose
                                    ' source kind matches no case gets no source element.
                                    Select Case fldObject.DataSource.Kind.ToString()

                                        Case ResourceStrings.GetString(698141)
                                            ' Database fields record the table name, field name,
                                            ' value type and size. The element name reuses the
                                            ' same resource string as the case label.
                                            Dim fldDatabase As DatabaseFieldDefinition = CType(fldObject.DataSource, DatabaseFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698141))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703187), fldDatabase.TableName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703198), fldDatabase.Name.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldDatabase.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldDatabase.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldDatabase = Nothing

                                        Case ResourceStrings.GetString(698168)
                                            Dim fldFormula As FormulaFieldDefinition = CType(fldObject.DataSource, FormulaFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698168))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699425), fldFormula.FormulaName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(109834), fldFormula.Text.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldFormula.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldFormula.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldFormula = Nothing

                                        Case ResourceStrings.GetString(698193)
                                            ' For group name fields, the element name comes from
                                            ' resource string 406190 rather than the case label's
                                            ' string. A reader has to look for that name, not the
                                            ' kind name.
                                            Dim fldGroupName As GroupNameFieldDefinition = CType(fldObject.DataSource, GroupNameFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(406190))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703209), fldGroupName.GroupNameFieldName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), fldGroupName.Name.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldGroupName.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldGroupName.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldGroupName = Nothing

                                        Case ResourceStrings.GetString(698222)
                                            Dim fldParameter As ParameterFieldDefinition = CType(fldObject.DataSource, ParameterFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698222))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(309181), fldParameter.Name.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldParameter = Nothing

                                        Case ResourceStrings.GetString(698251)
                                            Dim fldRunningTotal As RunningTotalFieldDefinition = CType(fldObject.DataSource, RunningTotalFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698251))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703209), fldRunningTotal.FormulaName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703232), fldRunningTotal.Operation.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703251), fldRunningTotal.OperationParameter.ToString())
                                            ' When there is no evaluation condition, both the
                                            ' condition and its type are written as empty strings.
                                            ' This way both attributes always appear in a
                                            ' running-total element.
                                            If fldRunningTotal.EvaluationCondition IsNot Nothing Then
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703288), fldRunningTotal.EvaluationCondition.ToString())
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703327), fldRunningTotal.EvaluationConditionType.ToString())
                                            Else
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703288), "")
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703327), "")
                                            End If
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703374), fldRunningTotal.ResetCondition.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703403), fldRunningTotal.SummarizedField.ToString())
                                            ' A missing secondary summarized field is written as
                                            ' an empty string here. The summary case below leaves
                                            ' the attribute out entirely, so a reader must handle
                                            ' both forms.
                                            If fldRunningTotal.SecondarySummarizedField IsNot Nothing Then
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703434), fldRunningTotal.SecondarySummarizedField.ToString())
                                            Else
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703434), "")
                                            End If
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldRunningTotal.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldRunningTotal.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldRunningTotal = Nothing

                                        Case ResourceStrings.GetString(698286)
                                            ' Special variable fields get their own element name,
                                            ' from resource string 703483, and record the
                                            ' special-variable type along with the kind.
                                            Dim fldSpecialVar As SpecialVarFieldDefinition = CType(fldObject.DataSource, SpecialVarFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(703483))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703209), fldSpecialVar.FormulaName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldSpecialVar.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703508), fldSpecialVar.SpecialVarType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699843), fldSpecialVar.Kind.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldSpecialVar.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldSpecialVar = Nothing

                                        Case ResourceStrings.GetString(698317)
                                            Dim fldSqlExpression As SQLExpressionFieldDefinition = CType(fldObject.DataSource, SQLExpressionFieldDefinition)
                                            ' SQL expression fields record their expression text
                                            ' along with the formula name, kind, value type and
                                            ' size.
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698317))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703209), fldSqlExpression.FormulaName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699843), fldSqlExpression.Kind.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(109834), fldSqlExpression.Text.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldSqlExpression.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldSqlExpression.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldSqlExpression = Nothing

                                        Case ResourceStrings.GetString(698354)
                                            Dim fldSummary As SummaryFieldDefinition = CType(fldObject.DataSource, SummaryFieldDefinition)
                                            xmlOutput.WriteStartElement(ResourceStrings.GetString(698354))
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703209), fldSummary.FormulaName.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703232), fldSummary.Operation.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703251), fldSummary.OperationParameter.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(703403), fldSummary.SummarizedField.ToString())
                                            ' Unlike the running-total case, the attribute is
                                            ' omitted, not emptied, when there is no secondary
                                            ' summarized field.
                                            If fldSummary.SecondarySummarizedField IsNot Nothing Then
                                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(703434), fldSummary.SecondarySummarizedField.ToString())
                                            End If
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(407466), fldSummary.ValueType.ToString())
                                            xmlOutput.WriteAttributeString(ResourceStrings.GetString(699637), fldSummary.NumberOfBytes.ToString())
                                            xmlOutput.WriteEndElement()
                                            fldSummary = Nothing

                                    End Select
                                End With

                            Case ResourceStrings.GetString(703523)
                                Dim flashObject As FlashObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), FlashObject)

                            Case ResourceStrings.GetString(703546)
                                Dim graphicObject As GraphicObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), GraphicObject)

                            Case ResourceStrings.GetString(703573)
                                Dim lineObject As LineObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), LineObject)
                                ' Line objects get the same edge, end-section, line color, style
                                ' and thickness attributes as drawing objects.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701371), lineObject.Bottom.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701384), lineObject.Right.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701395), lineObject.EndSectionName.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701424), lineObject.EnableExtendToBottomOfSection.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701644), lineObject.LineColor.ToArgb().ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701681), lineObject.LineColor.A.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701712), lineObject.LineColor.R.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701743), lineObject.LineColor.G.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701774), lineObject.LineColor.B.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701805), lineObject.LineStyle.ToString())
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(701824), lineObject.LineThickness.ToString())
                                lineObject = Nothing

                            Case ResourceStrings.GetString(703594)
                                Dim mapObject As MapObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), MapObject)

                            Case ResourceStrings.GetString(703613)
                                Dim olapGridObject As OlapGridObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), OlapGridObject)

                            Case ResourceStrings.GetString(703642)
                                Dim pictureObject As PictureObject = CType(rptReportBeingAnalyzed.ReportDefinition.ReportObjects(rptReportBeingAnalyzed.ReportDefinition.Areas(intArea).Sections(intSection).ReportObjects(intObject).Name.ToString()), PictureObject)
                                ' For pictures only the kind is recorded, the same value already
                                ' written on the details element.
                                xmlOutput.WriteAttributeString(ResourceStrings.GetString(699843), pictureObject.Kind.ToString())
                                pictureObject = Nothing

                        End Select

                        ' Closes the details element, then the object element. This pair has to
                        ' match the two opened at the start of the object loop, or every later
                        ' element would nest under the wrong parent.
                        xmlOutput.WriteEndElement()
                        xmlOutput.WriteEndElement()
                    Next

                    ' Closes the objects container, then the section element. These match the two
                    ' opened at the start of the section loop.
                    xmlOutput.WriteEndElement()
                    xmlOutput.WriteEndElement()
                Next

                ' Closes the sections container, then the area element. These match the two opened
                ' at the start of the area loop.
                xmlOutput.WriteEndElement()
                xmlOutput.WriteEndElement()
            Next

            ' Closes the layout-tree container. Only the root element is still open after this.
            xmlOutput.WriteEndElement()

            'close report
            rptReportBeingAnalyzed.Close()
            ' The report is closed and disposed here, on the normal path, before the root element
            ' is finished. GC.Collect then asks the runtime to reclaim memory freed by the report.
            ' Finally calls Dispose on the same object again.
            rptReportBeingAnalyzed.Dispose()
            GC.Collect()

            ' Closes the root element. After this the writer's buffered output is flushed so the
            ' whole tree reaches the file before Finally closes the writer.
            xmlOutput.WriteEndElement()
            'make sure everything is wrote into the file
            xmlOutput.Flush()


        Finally

            ' This runs whether the method finished or threw, so the .xml file handle and the
            ' report are always released. After an exception the partly written file stays on
            ' disk, and nothing here deletes it.
            If rptReportBeingAnalyzed IsNot Nothing Then rptReportBeingAnalyzed.Dispose()
            If xmlOutput IsNot Nothing Then

                xmlOutput.Close()
            End If

        End Try


    End Function



#End Region



End Class
