' Builds the burst definition for the chosen Crystal Report. It loads the report and lists its
' parameter fields, then merges them into the burst table read from the XML file named in
' jnLabelBurstFileName. The user edits that table in frmBurst, and the result is saved back to the
' same file. Past three guard checks, each failure sets sMessage or jumps to TheExitCode, which
' closes the progress form and shows any message. XMLBurstDataTable, jnBurstDataView and
' jnBurstBindingSource are shared form state: the view wraps the table, the binding source adds
' rows through it, and frmBurst's grid edits the same view.
Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.DirectoryServices.AccountManagement
Imports System.Management
Imports Microsoft.VisualBasic
Imports System.Collections
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32
Imports System.Object
Imports System.ServiceProcess
Imports System.Text.Encoding
Imports DevComponents.Editors
Imports DevComponents.Tree
Imports System.Math
Imports System.Linq
Imports System.Web
Imports LogicNP.ShellObjects
Imports LogicNP.FileView
Imports LogicNP.FolderView
Imports System.Text.RegularExpressions.Regex
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mime.MediaTypeNames
Imports System.Data.OleDb
Imports System.DirectoryServices.ActiveDirectory
Imports TwilioMsg

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' The guards exit with Return before the progress form is shown or the report document is
    ''' created, so the cleanup labels have nothing to release on those paths.
    ''' </summary>
    Private Sub JnButtonBurstingParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBurstingParameters.Click

        If Not bReportAnalyzed Then
            jnFunctions.jnMsgBoxOKInformation("Crystal Report not setup for analysis.  Go to Main tab and select the Crystal Report")
            Return
        End If

        If Not bParametersHaveBeenSetForViewing Then
            jnFunctions.jnMsgBoxOKInformation("Please run report until you see the Parameters area to enter query startup times")
            Return

        End If

        ' The check box state is tested together with bAdvancedTablesSet, converted to 1 or 0 and
        ' compared with a flag. The message appears only when both conditions hold.
        If Singletons.CheckBoxCheckedReader.IsChecked(Singletons.BurstByNetFolderCheckBox.GetBurstByNTUserNetFolder(Me)) And If(bAdvancedTablesSet, 1, 0) = Singletons.IntConstants.GetFlag(106588) Then
            jnFunctions.jnMsgBoxOKInformation("If you want to enumerate paths from network folder by user NETFolder, then you will be unable to select Table Entries from an external server table, so do not select button with the database symbol?")
            Return

        End If

        ' The progress form is owned by this form, and DoEvents lets it paint before the report
        ' loads. It is closed only at TheExitCode.
        My.Forms.frmProgress.Show(Me)
        My.Application.DoEvents()

        Dim sMessage As String = ""
        Dim RptPrepareBurst As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        ' The document exists from here on, so TheCleanupCode can close and dispose it even when
        ' loading fails.
        RptPrepareBurst = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
        Dim BurstDataTable As System.Data.DataTable

        ' When LoadReport returns False, no branch below runs, and whatever sMessage then holds is
        ' shown at TheExitCode.
        If Singletons.BurstPreparation.LoadReport(Me, _
                            RptPrepareBurst, _
                            sMessage _
                        ) Then

            ' A report with no parameter fields gives nothing to burst on. Only a message is set,
            ' and the burst file is never read.
            If RptPrepareBurst.DataDefinition.ParameterFields.Count = 0 Then
                sMessage = Singletons.StringResources.GetString(424696)
            Else
                My.Forms.frmProgress.LabelXProgress.Text = Singletons.StringResources.GetString(424918)

                ' Refresh and DoEvents make the new label text visible before the parameter scan
                ' keeps the UI thread busy.
                My.Forms.frmProgress.Refresh()
                My.Application.DoEvents()
                Dim ParameterFieldsInReport As System.Collections.ArrayList = New ArrayList()

                ' Each entry in ParameterFieldsInReport is later converted to a string and split
                ' with jnParseField. On failure, control jumps straight to TheExitCode, skipping
                ' the empty-view check.
                If Singletons.ParameterNameLister.GetParameters(RptPrepareBurst, Singletons.IntConstants.GetFlag(106592), ParameterFieldsInReport) Then

                    Dim strParameterString As String = ""
                    Dim bAllParameterPromptsArePresent As Boolean = Singletons.IntConstants.GetFlag(106596) <> 0

                    Dim bAllParameterDefaultValuesArePresent As Boolean = Singletons.ParameterDefaultsChecker.CheckDefaultValues(RptPrepareBurst, strParameterString, bAllParameterPromptsArePresent, Singletons.IntConstants.GetFlag(106600) <> 0)

                    XMLBurstDataTable = New DataTable()

                    Dim bOK As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425001) & Me.jnLabelBurstFileName.Text)

                    ' The DataTable created just above is replaced by whatever LoadOrEmpty returns
                    ' for the file path shown on the form.
                    XMLBurstDataTable = Singletons.XmlTableFileReader.LoadOrEmpty(Me.jnLabelBurstFileName.Text)

                    bOK = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425066))
                    Me.Cursor = Cursors.WaitCursor
                    ' Binding the view to jnBurstBindingSource means rows added through the
                    ' binding source land in XMLBurstDataTable and show in the view.
                    jnBurstDataView = New DataView(XMLBurstDataTable)

                    Me.jnBurstBindingSource.DataSource = jnBurstDataView

                    bOK = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425145))

                    Dim sBurstByFolder As String = LCase(Singletons.StringResources.GetString(217220))
                    If jnBurstDataView.Count > Singletons.IntConstants.GetFlag(106604) Then

                        ' The mode is taken from a row of the existing file only when the view
                        ' holds more rows than the flag threshold. It is trimmed and lower-cased
                        ' so later comparisons ignore case and padding.
                        sBurstByFolder = LCase(Trim(System.Convert.ToString(jnBurstDataView(Singletons.IntConstants.GetFlag(106608))(Singletons.StringResources.GetString(406117)))))
                    End If

                    ' If the lower-cased selected item in the burst-by-folder box matches the
                    ' second mode string, it overrides the mode read from the file.
                    If CompilerServices.Operators.CompareString(LCase(System.Convert.ToString(Singletons.StaticHolder083.GetSelectedItem(Singletons.BurstFolderBoxAccess.GetBurstByFolderBox(Me)))), Singletons.StringResources.GetString(215028), Singletons.IntConstants.GetFlag(106612) <> 0) = 0 Then
                        sBurstByFolder = Singletons.StringResources.GetString(215028)
                    End If
                    ' For either folder mode, one row is deleted at a flag index. This happens
                    ' only when the view is longer than the threshold, so a short table is left as
                    ' it is.
                    If CompilerServices.Operators.CompareString(sBurstByFolder, Singletons.StringResources.GetString(226583), Singletons.IntConstants.GetFlag(106616) <> 0) = Singletons.IntConstants.GetFlag(106620) Or CompilerServices.Operators.CompareString(sBurstByFolder, Singletons.StringResources.GetString(215028), Singletons.IntConstants.GetFlag(106624) <> 0) = Singletons.IntConstants.GetFlag(106628) Then
                        If jnBurstDataView.Count > Singletons.IntConstants.GetFlag(106632) Then
                            jnBurstDataView(Singletons.IntConstants.GetFlag(106636)).Delete()
                        End If
                    End If

                    Dim bBurstByFolderUnknownParameter As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425198) & sBurstByFolder)
                    ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425273))

                    ' Start, end offset and step all come from flags, so those constants decide
                    ' which parameter indexes are visited. Each new row stores i.
                    For i As Integer = Singletons.IntConstants.GetFlag(106644) To ParameterFieldsInReport.Count - Singletons.IntConstants.GetFlag(106640) Step Singletons.IntConstants.GetFlag(106656)

                        My.Application.DoEvents()
                        bOK = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425320))
                        ' The key is one trimmed field of the parameter entry, split on a resource
                        ' separator. It is the value searched for in the view's key column.
                        Dim sBurstKeyValue As String = Trim(jnFunctions.jnParseField(System.Convert.ToString(ParameterFieldsInReport(i)), Singletons.IntConstants.GetFlag(106648), Singletons.StringResources.GetString(292861)))
                        Dim bFoundColumn As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425359) & sBurstKeyValue)

                        ' A parameter whose key is already in the view keeps its existing row.
                        ' Rerunning therefore adds rows only for keys not yet present.
                        If Not Singletons.DataViewColumnSearch.ContainsValue(jnBurstDataView, Singletons.StringResources.GetString(425420), sBurstKeyValue) Then

                            Dim bNewRow As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425441))
                            ' The new row is made the current one, so every write below targets
                            ' it at the grid's current row index.
                            Dim oRow As Object = Me.jnBurstBindingSource.AddNew()
                            ' Positioning on the new row makes jnBurstDataView(Position) address
                            ' it for every write below.
                            Me.jnBurstBindingSource.Position = Me.jnBurstBindingSource.IndexOf(oRow)
                            ' Each new row gets a fresh Guid in this column. After the dialog, a
                            ' value from this column builds the row filter.
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(111163), Guid.NewGuid())

                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(233949), i)
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(406117), sBurstByFolder)

                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(425480), Singletons.StringResources.GetString(4016))

                            Dim bIsUserParameter As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425509))
                            ' The second field of the same parameter entry is split with the same
                            ' separator as the key, using a different field index.
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(406190), Trim(jnFunctions.jnParseField(System.Convert.ToString(ParameterFieldsInReport(i)), Singletons.IntConstants.GetFlag(106652), Singletons.StringResources.GetString(292861))))

                            Dim bKeyValue As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425558))
                            ' The key goes into the column that ContainsValue searches, so the
                            ' next run finds this parameter and adds no second row.
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(425420), sBurstKeyValue)

                            'Adding the value of the specific parameter
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(406347), sBurstKeyValue)

                            'Does not require a value for this type of parameter
                            Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(406431), "")

                            ' The email column is filled only when ReportRunner reports that a
                            ' burst email was found.
                            If ReportRunner.vBurstEmailFound Then

                                Dim EmailParameterValue As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425625))

                                Singletons.RowViewValueSetter.SetItem(jnBurstDataView(Me.jnBurstBindingSource.Position), Singletons.StringResources.GetString(425708), Singletons.StringResources.GetString(425729))
                            End If

                            ' EndEdit commits the row started by AddNew. Until then it is still a
                            ' pending new row in the binding source.
                            Me.jnBurstBindingSource.EndEdit()
                            Dim bEndAllParameters As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425760))

                        End If
                    Next

                    Dim bTHIS As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(425817))
                Else
                    sMessage = Singletons.StringResources.GetString(425882)
                    GoTo TheExitCode
                End If

                ' An empty view here means neither the file nor the report supplied a row, so no
                ' dialog is shown.
                If jnBurstDataView.Count = 0 Then
                    sMessage = Singletons.StringResources.GetString(426144)
                Else

                    ' The form is dimmed while frmBurst is open and restored from a constant once
                    ' the dialog closes.
                    Me.Opacity = jnFunctions.intOpacity
                    Dim bStop As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(426478))
                    ' Sorting on the key column orders the grid. Because frmBurst gets this same
                    ' view, its edits change XMLBurstDataTable directly.
                    jnBurstDataView.Sort = Singletons.StringResources.GetString(425420)
                    ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(426533))

                    My.Forms.frmBurst.DataGridViewBurst.DataSource = jnBurstDataView
                    Dim bFalse As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(426606))

                    Dim myResult As System.Windows.Forms.DialogResult = My.Forms.frmBurst.ShowDialog(Me)
                    ' Cancellation comes from frmBurst.bCancelled rather than from the
                    ' DialogResult. It must be read before frmBurst is disposed below.
                    Dim bCancelled As Boolean = My.Forms.frmBurst.bCancelled

                    If Not bCancelled Then
                        Dim bFalse1 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(426649))
                    Else
                        Dim bFalse1 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(426756))
                    End If

                    My.Forms.frmBurst.Dispose()

                    Me.Opacity = Singletons.IntConstants.GetIntFactor(106660)

                    ' The identifier and the folder mode are read from rows picked by flag indexes
                    ' after the user's edits. The mode then chooses the filter.
                    Dim sFileName As String = System.Convert.ToString(jnBurstDataView(Singletons.IntConstants.GetFlag(106668))(Singletons.StringResources.GetString(111163)))

                    Dim sBurstByFolder As String = LCase(System.Convert.ToString(jnBurstDataView(Singletons.IntConstants.GetFlag(106672))(Singletons.StringResources.GetString(406117))))

                    ' Both folder modes filter on sFileName between a resource prefix and suffix,
                    ' and the third mode uses a fixed filter. Any other mode leaves the view
                    ' unfiltered, so every row is saved.
                    If CompilerServices.Operators.CompareString(sBurstByFolder, Singletons.StringResources.GetString(226583), Singletons.IntConstants.GetFlag(106676) <> 0) = 0 Then
                        jnBurstDataView.RowFilter = Singletons.StringResources.GetString(426873) & sFileName & Singletons.StringResources.GetString(15095)
                    ElseIf CompilerServices.Operators.CompareString(sBurstByFolder, Singletons.StringResources.GetString(215028), Singletons.IntConstants.GetFlag(106680) <> 0) = 0 Then
                        jnBurstDataView.RowFilter = Singletons.StringResources.GetString(426873) & sFileName & Singletons.StringResources.GetString(15095)
                    ElseIf CompilerServices.Operators.CompareString(sBurstByFolder, Singletons.StringResources.GetString(406609), Singletons.IntConstants.GetFlag(106684) <> 0) = 0 Then
                        jnBurstDataView.RowFilter = Singletons.StringResources.GetString(426892)
                    End If

                    Dim bIgnore As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(427005))

                    BurstDataTable = New DataTable()
                    ' ToTable copies only the rows that pass the current filter and sort. The
                    ' saved file therefore holds just that subset, and the table created above is
                    ' replaced at once.
                    BurstDataTable = jnBurstDataView.ToTable()

                    Try
                        ' The file is written only when the dialog was not cancelled.
                        If Not bCancelled Then
                            ' The file at the path on the form is overwritten with the filtered
                            ' table.
                            Singletons.TableXmlWriter.WriteXml(BurstDataTable, Me.jnLabelBurstFileName.Text)
                        End If

                    Catch ex As Exception
                        ' On a failed save the error is logged and the folder is shown. The
                        ' success message is skipped, but the progress form is closed and cleanup
                        ' still runs.
                        Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(427046) & Me.jnLabelBurstFileName.Text & Singletons.StringResources.GetString(427141) & ex.Message)
                        jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(427046) & Me.jnLabelBurstFileName.Text & Singletons.StringResources.GetString(427164))
                        ' The shell opens the directory part of My.Application.gMireNiaFolder. The
                        ' GoTo skips the success log and message.
                        Process.Start(New ProcessStartInfo(IO.Path.GetDirectoryName(My.Application.gMireNiaFolder)) With {.UseShellExecute = True})
                        GoTo TheExitCode
                    End Try

                    Dim bSuccess As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(428164))

                    If Not bCancelled Then
                        ' The log line above is written whether or not the dialog was cancelled.
                        ' Only this message depends on it.
                        jnFunctions.jnMsgBoxOKInformation(Singletons.StringResources.GetString(428223))
                    End If
                End If
            End If
        End If

' Every path reaches here. The progress form is closed here, and the message is shown only
' when there is one.
TheExitCode:
        My.Forms.frmProgress.Close()
        My.Forms.frmProgress.Dispose()
        ' Trim makes a message of only spaces count as empty, so nothing is shown for it.
        If CompilerServices.Operators.CompareString(Trim(sMessage), "", Singletons.IntConstants.GetFlag(106688) <> 0) <> 0 Then
            My.Application.DoEvents()
            jnFunctions.jnMsgBoxOKInformation(sMessage)
        End If

TheCleanupCode:
        ' Reached by falling through from TheExitCode. The report is closed and disposed, the
        ' shared view is cleared, and GC.Collect forces a collection of the released objects.
        RptPrepareBurst.Close()
        RptPrepareBurst.Dispose()
        BurstDataTable = Nothing
        jnBurstDataView = Nothing
        GC.Collect()
    End Sub

End Class
