' Runs a quick analysis of a Crystal report's parameters when the embedded report viewer loads. It
' turns the viewer's parameter fields into separator-joined rows in jnCrystal.myParameterArrayList
' and can also write per-field pick-list value strings. Public flags set before the form is shown
' choose the path: copy the report to a unique temp folder or open it in place, take only the
' viewer's parameter fields, force one row per field, or build pick lists. RunAnalysis runs from
' the viewer's Load event, and the Activated handler waits on bAnalyzeFinished, which form load
' resets and the viewer Load handler sets when it ends. In interactive mode, closing the form
' makes the owning frmReportRunner drop its reference, refresh its drop-down and destroy its
' parameter controls.
Imports CrystalDecisions.Shared

Public Class frmReportQuickAnalysis
    ''' <summary>
    ''' When True, RunAnalysis only hands the viewer's parameter fields to jnCrystal and builds no
    ''' array rows, pick lists or record selection.
    ''' </summary>
    Public bLoadParameterFieldsUsedOnReportOnly As Boolean = False
    ''' <summary>
    ''' Set True in the viewer Load handler's Finally block even when analysis fails; the Activated
    ''' handler polls it.
    ''' </summary>
    Public bAnalyzeFinished As Boolean = False
    ''' <summary>
    ''' Path of the report to analyse; its file name part names the temp copy and the pick-list
    ''' entry. An empty string means no report was passed in.
    ''' </summary>
    Public strParameterPassedReportName As String = ""
    ''' <summary>
    ''' When True, every parameter gets one "#" row in the array and a single-space pick-list value,
    ''' whatever current values it holds.
    ''' </summary>
    Public bLoadDefaultValuesToArray As Boolean = False
    Public bCreatePicklistsForWebPortal As Boolean = False
    Public strPickListDirectory As String = ""
    ''' <summary>
    ''' Only the exact string "Yes" opens the source report in place; any other value, including
    ''' "yes", makes a temp copy first.
    ''' </summary>
    Public _OpenSourceRPTDirectly As String = "No"

    Private Sub frmReportAnalysis_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' Blocks the thread that raised Activated, checking every 500 ms, until the viewer Load
        ' handler's Finally block sets the flag.
        While bAnalyzeFinished = False
            Threading.Thread.Sleep(500)
        End While
    End Sub

    ''' <summary>
    ''' Points jnCrystal at the report, then fills parameter state from the viewer's
    ''' ParameterFieldInfo. On a copy or parameter failure it logs, calls ErrorTrap and returns
    ''' early, so the final parameter log is skipped.
    ''' </summary>
    Private Sub RunAnalysis()
        bAnalyzeFinished = False
        If Not strParameterPassedReportName = "" Then
            If _OpenSourceRPTDirectly <> "Yes" Then
                ' The copy goes into the session's unique temp folder, and ReportName is then
                ' pointed at that copy instead of the source path.
                CopyFile(strParameterPassedReportName, jnDir.CreateDirectory(goSession.gTempFolderUnique) & FileNameFromPath(strParameterPassedReportName), True)
                jnCrystal.ReportName = jnDir.CreateDirectory(goSession.gTempFolderUnique) & FileNameFromPath(strParameterPassedReportName)
            Else
                jnCrystal.ReportName = strParameterPassedReportName
            End If
        Else
            ' With no report name passed, the copy is only tried after initial startup; during
            ' startup ReportName is left as it was.
            If goSession.gbInitialStartup = False Then

                Try
                    jnLog.WriteAppend("Copying report scheduled for analysis")
                    CopyFile(jnLegacyStringFunctions.AddDoubleQuotes(goSession.gTempFolderUnique & "\" & FileNameFromPath(strParameterPassedReportName)), jnDir.CreateDirectory(goSession.gTempFolderUnique), True)
                    jnCrystal.ReportName = jnDir.CreateDirectory(goSession.gTempFolderUnique) & FileNameFromPath(strParameterPassedReportName)
                    jnLog.WriteAppend("Copied report to analyze")

                Catch ex As Exception
                    jnLog.WriteAppendAll("Unable to copy report name for analysis: " & strParameterPassedReportName & ex.Message)
                    jnErr.ErrorTrap()
                    Exit Sub
                End Try
            End If
        End If
        Try
            ' Clearing to Nothing first means that if reading ParameterFieldInfo throws, no
            ' earlier field list is left in place.
            If bLoadParameterFieldsUsedOnReportOnly Then
                jnLog.WriteAppend("Loading parameters (DLL)")
                jnCrystal.cryParameterFieldsUsedOnReport = Nothing
                jnLog.WriteAppend("Cleared Parameters")
                jnCrystal.cryParameterFieldsUsedOnReport = CrystalReportViewerReportAnalysis.ParameterFieldInfo
                jnLog.WriteAppend("Consolidated Parameters")
            Else
                ' VB's Or evaluates both sides. The job's stored parameters are loaded first only
                ' when jnCrystal has no product short name or the session product is "jnGRM".
                If jnCrystal.ProductShortName Is Nothing Or goSession.gProductShortName = "jnGRM" Then
                    LoadJobParametersToArrayForAnalysis()
                End If
                ''''''''''''''''''''''''''''''''''
                'Consolidate Parameters
                ''''''''''''''''''''''''''''''''''
                jnLog.WriteAppend("(Starting) Consolidating Parameters (into Form Independent Array) - STARTING")
                ' The list is passed ByRef and returned, so whatever it already holds is kept and
                ' the viewer-derived rows are appended after it.
                jnCrystal.myParameterArrayList = LoadDefaultValuesFromParameterField(CrystalReportViewerReportAnalysis.ParameterFieldInfo, jnCrystal.myParameterArrayList)
                jnLog.WriteAppend("(Completed) Consolidating Parameters (into Form Independent Array) - COMPLETED")
                If bCreatePicklistsForWebPortal = True Then
                    jnLog.WriteAppend("(Starting) Creating Webportal Pick Lists CrystalReport Samples")
                    CreateWebPortalPicklistsFromParameterField(CrystalReportViewerReportAnalysis.ParameterFieldInfo)
                    jnLog.WriteAppend("(Finished) Creating Webportal Pick Lists CrystalReport Samples")
                End If
                ' Record selection is copied only outside initial startup, when jnCrystal has a
                ' product short name and the passed report name is not blank after
                ' ShortenSpacesAndCompress.
                If goSession.gbInitialStartup = False And jnCrystal.ProductShortName Is Nothing = False Then
                    If ShortenSpacesAndCompress(strParameterPassedReportName, "") <> "" Then
                        jnLog.WriteAppend("Populating Record selection in crystal controls")
                        ' Only the selection formula is stored on the job currently being edited;
                        ' no parameter values are written there.
                        jnCrystal.GetJobParametersInArrayOfCurrentJobBeingEdited().strRecordSelection = CrystalReportViewerReportAnalysis.SelectionFormula
                        jnLog.WriteAppend("Loaded record selection only to report object")
                    End If
                End If
            End If
        Catch ex As Exception
            jnLog.WriteAppendAll("Unable to process parameters: " & ex.Message)
            jnErr.ErrorTrap()
            Exit Sub
        End Try
        jnLog.WriteAppend("(Starting) Writing all parameters to log")
        ' Reached only when neither the copy nor the parameter step returned early.
        jnCrystal.WriteAllParametersToLog(jnCrystal.myParameterArrayList)
        jnLog.WriteAppend("(Finished) Completed Running Analysis")
    End Sub

    Private Sub frmReportQuickAnalysis_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Each step re-checks interactive mode, and in other modes no owner call runs. The
            ' order is: drop the reference, refresh the drop-down, destroy parameter controls.
            ' Owner is cast to frmReportRunner, so an owner of another type, or none, throws;
            ' ErrorTrap gets the exception and the later steps are skipped.
            If goSession.gsAppMode(My.Resources.strAppMode) = goSession.AppMode.Interactive Then
                jnLog.WriteAppend("(Starting ---->) Report Analysis - Setting parent of this form to null (Nothing)")
                CType(Me.Owner, frmReportRunner).reportAnalysis = Nothing
            Else
                jnLog.WriteAppend("No need to set reportparameterRQfind to nothing as pr2 writes faster than memory can access")
            End If
            If goSession.gsAppMode(My.Resources.strAppMode) = goSession.AppMode.Interactive Then
                jnLog.WriteAppend("(Starting ---->) Report Analysis - Calling frmAnalysisToolBar.RefreshDynamicDropDown() to all Ad Hoc reports in Dynamic Drop down")
                CType(Me.Owner, frmReportRunner).RefreshDynamicDropDown()
            End If
            If goSession.gsAppMode(My.Resources.strAppMode) = goSession.AppMode.Interactive Then
                jnLog.WriteAppend("(Starting ---->) Report Analysis - Calling frmReportParameter() to destroy any loaded controls")
                CType(Me.Owner, frmReportRunner).destroyParamControlls()
            End If
        Catch ex As Exception
            jnErr.ErrorTrap(ex)
        End Try
    End Sub

    Private Sub frmReportAnalysis_Load(sender As Object, e As EventArgs) Handles Me.Load
        bAnalyzeFinished = False
        'ADHoc report is destroying the case that isn't transferred to runner getting all parameters of  Print queue
        'Parameters from a print queue is being deleted no matter what
        'need to not run in pr2 find by sturcutre here when using print queue it crashes this form trying to destory load all parameters to array since this was actually loaded in runner
        'it crashes here.
        If goSession.gProductShortName = "jnGRM" Or (goSession.gProductShortName Is Nothing And strParameterPassedReportName > "") Then
            ' Closes at once for the "jnGRM" product, or when no product short name is set and a
            ' report name was passed, since any non-empty string compares greater than "".
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Appends rows for each field in index order through GetDefaultValuesFromParameterField and
    ''' returns the same list it was given; with zero fields the list comes back unchanged.
    ''' </summary>
    Private Function LoadDefaultValuesFromParameterField(myParameterFields As CrystalDecisions.Shared.ParameterFields, ByRef myParameterArrayList As ArrayList) As ArrayList
        If myParameterFields.Count <> 0 Then
            Dim i As Integer
            For i = 0 To myParameterFields.Count - 1 Step 1
                GetDefaultValuesFromParameterField(myParameterFields, myParameterArrayList, i)
            Next
        End If
        Return myParameterArrayList
    End Function

    ''' <summary>
    ''' Builds one field's rows: index, ParameterFieldName, Name, type label, "Use Current Value"
    ''' and a value, joined by gSeparator. Example: field 2 of number kind with discrete current
    ''' values 10 and 20, and bLoadDefaultValuesToArray False, gives two rows ending in "10" and
    ''' "20", each followed by a trailing separator.
    ''' </summary>
    Private Function GetDefaultValuesFromParameterField(myParameterFields As CrystalDecisions.Shared.ParameterFields, ByRef myParameterArrayList As ArrayList, intParameterField As Integer) As ArrayList

        Dim myParameterField As CrystalDecisions.Shared.ParameterField = myParameterFields(intParameterField)
        Dim myCurrentValues As ParameterValues = myParameterField.CurrentValues
        ' The single space stays as the label for any value kind that none of the branches below
        ' matches.
        Dim strParameterType As String = " "

        '12.14.06 - Note - this function places cr param info into dimensioned arraylist - See load jobparamsto array and 
        'Load default values to assist with unlimited amount of tasks running concurrently
        'See also load defualt parameterarray
        If myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.NumberParameter Then
            ' Within the number kind, currency is tested before range, so a currency range is
            ' labelled "Currency".
            If myParameterField.ParameterValueType = CrystalDecisions.Shared.ParameterValueType.Currency Then
                strParameterType = "Currency"

            ElseIf jnCrystal.IsRange(myParameterField) Then
                strParameterType = "Range Numeric"
            Else
                strParameterType = jnDataTypes.jnNumeric
            End If
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.StringParameter Then
            ' A string kind whose ParameterValueType is Boolean gets the same "Boolean" label as
            ' the Boolean kind.
            If myParameterField.ParameterValueType = CrystalDecisions.Shared.ParameterValueType.Boolean Then
                strParameterType = "Boolean"
            Else
                strParameterType = jnDataTypes.jnText
            End If
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.DateParameter Then
            strParameterType = "Date"
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.BooleanParameter Then
            strParameterType = "Boolean"
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.DateTimeParameter Then
            strParameterType = "DateTime"

        ElseIf myParameterField.ValueType = 0 Then
            ''This needs to be a string because we are making no prompt assumption.
            ''fields with no prompt none and there are no discrete values.
            ''This means Current value and default are not set.  The revision due to 
            If myParameterField.ParameterValueType = CrystalDecisions.Shared.ParameterValueType.String Then
                strParameterType = jnDataTypes.jnText
            Else
                strParameterType = "NotSet"
            End If
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.TimeParameter Then
            strParameterType = "Time"
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.[Error] Then
            strParameterType = jnDataTypes.jnText
        End If

        ' "#" marks a row with no value. It is used both when the field has no current values and
        ' when the flag forces one row per field.
        If myCurrentValues.Count = 0 Or bLoadDefaultValuesToArray = True Then
            Try
                myParameterArrayList.Add(CStr(intParameterField) & gSeparator & myParameterField.ParameterFieldName & gSeparator & myParameterField.Name & gSeparator & strParameterType & gSeparator & "Use Current Value" & gSeparator & "#")
                'No values in param field, write empty default field to log display
            Catch ex As Exception
                ' The error is reported and the same Add is run once more; if that also throws,
                ' the exception reaches RunAnalysis's Catch.
                jnErr.ErrorTrap(ex)
                myParameterArrayList.Add(CStr(intParameterField) & gSeparator & myParameterField.ParameterFieldName & gSeparator & myParameterField.Name & gSeparator & strParameterType & gSeparator & "Use Current Value" & gSeparator & "#")
            End Try
        Else
            Dim enumerator As IEnumerator = Nothing
            Try
                enumerator = myCurrentValues.GetEnumerator()
                While enumerator.MoveNext()
                    Dim myParameterValue As ParameterValue = DirectCast(enumerator.Current, ParameterValue)
                    ' A field whose current values are all ranges adds no row at all on this path.
                    If TypeOf myParameterValue Is ParameterDiscreteValue Then
                        ' Only discrete current values are written. Range values are skipped.
                        Dim myParameterDiscreteValue As ParameterDiscreteValue = myParameterValue
                        Try
                            'CR 11.1 this is where splits build into multivalues, must be checked against 
                            'this is where we decide whether to write a default paraam or not, will not create default for ranges
                            'We have to test current array (which should fill for ex with region default param value on first iteration)
                            'before we add them to the array
                            'We actually should check param value against ranges!
                            myParameterArrayList.Add(CStr(intParameterField) & gSeparator & myParameterField.ParameterFieldName & gSeparator & myParameterField.Name & gSeparator & strParameterType & gSeparator & "Use Current Value" & gSeparator & CStr(myParameterDiscreteValue.Value) & gSeparator)
                        Catch ex As Exception
                            jnErr.ErrorTrap(ex)
                            myParameterArrayList.Add(CStr(intParameterField) & gSeparator & myParameterField.ParameterFieldName & gSeparator & myParameterField.Name & gSeparator & strParameterType & gSeparator & "Use Current Value" & gSeparator & CStr(myParameterDiscreteValue.Value) & gSeparator)

                        End Try
                    End If
                End While
            Finally
                ' Disposes the enumerator if it supports IDisposable, as For Each would, even when
                ' a row add throws.
                If TypeOf enumerator Is IDisposable Then
                    TryCast(enumerator, IDisposable).Dispose()
                End If
            End Try
        End If
        Return myParameterArrayList
    End Function

    ''' <summary>
    ''' Runs the analysis when the viewer control loads. An exception escaping RunAnalysis is only
    ''' logged. Exit Sub in the Catch does not skip the Finally, so bAnalyzeFinished is always set
    ''' and the Activated wait loop ends.
    ''' </summary>
    Private Sub CrystalReportViewerReportAnalysis_Load(sender As Object, e As EventArgs) Handles CrystalReportViewerReportAnalysis.Load
        Try
            RunAnalysis()
        Catch ex As Exception
            jnLog.WriteAppendAll("Unable to Run Analysis" & ex.Message)
            Exit Sub
        Finally
            bAnalyzeFinished = True
        End Try
    End Sub

    ''' <summary>
    ''' Produces one pick-list write per field in index order. The returned
    ''' jnCrystal.myParameterArrayList is not changed on this path, and RunAnalysis ignores the
    ''' result.
    ''' </summary>
    Private Function CreateWebPortalPicklistsFromParameterField(myParameterFields As CrystalDecisions.Shared.ParameterFields) As ArrayList
        If myParameterFields.Count <> 0 Then
            Dim i As Integer
            For i = 0 To myParameterFields.Count - 1 Step 1
                GetWebPortalPicklistValuesFromParameterField(myParameterFields, i)
            Next
        End If
        Return jnCrystal.myParameterArrayList
    End Function

    ''' <summary>
    ''' Builds, for one field, a string of value and description pairs from its discrete current
    ''' values and passes it to jnIO.WriteString4.
    ''' </summary>
    Private Function GetWebPortalPicklistValuesFromParameterField(myParameterFields As CrystalDecisions.Shared.ParameterFields, intParameterField As Integer) As ArrayList
        Dim myParameterField As CrystalDecisions.Shared.ParameterField = myParameterFields(intParameterField)
        Dim myCurrentValues As ParameterValues = myParameterField.CurrentValues
        Dim strParameterValue As String = " "
        Dim strParameterDescription As String = " "
        If myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.NumberParameter Then
            If myParameterField.ParameterValueType = CrystalDecisions.Shared.ParameterValueType.Currency Then
            ElseIf jnCrystal.IsRange(myParameterField) Then
            Else
            End If
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.StringParameter Then
            If myParameterField.ParameterValueType = CrystalDecisions.Shared.ParameterValueType.Boolean Then
            Else
            End If
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.DateParameter Then
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.BooleanParameter Then
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.DateTimeParameter Then
        ElseIf myParameterField.ValueType = 0 Then
            ''This needs to be a string because we are making no prompt assumption.
            ''fields with no prompt none and there are no discrete values.
            ''This means Current value and default are not set.  The revision due to 
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.TimeParameter Then
        ElseIf myParameterField.ValueType = CrystalDecisions.[Shared].ParameterValueKind.[Error] Then
        Else
        End If

        ' With no current values, or with the one-row flag set, the value string stays a single
        ' space and that is what gets written.
        If myCurrentValues.Count = 0 Or bLoadDefaultValuesToArray = True Then
            'No values in param field, write empty default field to log display
        Else
            ' Reset to empty so the pairs are concatenated with no leading space.
            strParameterValue = ""
            Dim enumerator As IEnumerator = Nothing
            Try
                enumerator = myCurrentValues.GetEnumerator()
                While enumerator.MoveNext()
                    Dim myParameterValue As ParameterValue = DirectCast(enumerator.Current, ParameterValue)
                    If TypeOf myParameterValue Is ParameterDiscreteValue Then
                        Dim myParameterDiscreteValue As ParameterDiscreteValue = myParameterValue
                        Try
                            ' Example, with gSeparator shown as "|": value "E" described "East"
                            ' and value "W" with a blank description give
                            ' "E|East|W|<NO_DESCRIPTION_IN_CR>|". A value that is blank after
                            ' ShortenSpacesAndCompress gets the empty-value placeholder instead.
                            If Trim(myParameterDiscreteValue.Description) <> "" Then
                                strParameterValue = strParameterValue & myParameterDiscreteValue.Value & gSeparator & myParameterDiscreteValue.Description & gSeparator
                            Else
                                If ShortenSpacesAndCompress(myParameterDiscreteValue.Value, "") = "" Then
                                    strParameterValue = strParameterValue & myParameterDiscreteValue.Value & gSeparator & "<EMPTY_NO_PROMPT_OR_DEFAULT_NO_DESCRIPTION_IN_CR>" & gSeparator
                                Else
                                    strParameterValue = strParameterValue & myParameterDiscreteValue.Value & gSeparator & "<NO_DESCRIPTION_IN_CR>" & gSeparator
                                End If
                            End If
                        Catch ex As Exception
                            ' A value that fails is reported and left out, and the remaining
                            ' values are still added.
                            jnErr.ErrorTrap(ex)
                        End Try
                    End If
                End While
            Finally
                If TypeOf enumerator Is IDisposable Then
                    TryCast(enumerator, IDisposable).Dispose()
                End If
            End Try
        End If
        ' Called for every field, including those with no values. It passes strPickListDirectory,
        ' a name built from "paramValues", gPathSeparator and the report's file name, a key of the
        ' field index and both names ending in gPathSeparator, and the built value string.
        jnIO.WriteString4(strPickListDirectory, "paramValues" & gPathSeparator & FileNameFromPath(strParameterPassedReportName), CStr(intParameterField) & gSeparator & myParameterField.ParameterFieldName & gSeparator & myParameterField.Name & gPathSeparator, strParameterValue, True)
        Return jnCrystal.myParameterArrayList
    End Function

End Class
