Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.DataDefModel

Partial Module jnCrystal

    ''' <summary>
    ''' Fills paArrayGroupsForBursting and sets ReportRunner.vBurstValueType as a side effect.
    ''' Returns False on any error, and the list may then be only partly filled.
    ''' </summary>
    Friend Function jnGetReportGroupsForBurstingLoadItIntoJNRRArray(ByVal pCryBurstingRpt As ReportDocument,
                                                                    ByVal piGroupNumber As Integer,
                                                                    ByRef paArrayGroupsForBursting As ArrayList) As Boolean
        Try
            'INITIALIZE VARS
            ReportRunner.vBurstValueType = ""
            'CLEAR Array 1st
            paArrayGroupsForBursting.Clear()
            'Trying to get totaller values from sub reports for the criteria to pick up the right Burst Value for the Subreport criteria
            'Here are the list of field value types.
            '17 - DB
            '16 - Evaluator
            '--------------------
            Dim oClientDoc As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument = Nothing
            oClientDoc = pCryBurstingRpt.ReportClientDocument
            Dim vFormula_Value_String_Found_In_Field_002 As String = ""
            'INITIALIZE VARS - Initializing in 2 places - this is one
            For c As Integer = 0 To 0
                ' Only the first subreport (index 0) is read. If the report has no subreports,
                ' this throws and the call returns False.
                vFormula_Value_String_Found_In_Field_002 = jn.jnConvertFldNamefromFormulaFldToShortFldName(jn.getFormulaNameOfCrystalFieldMappedInFldGrpSpecFieldMappings(pCryBurstingRpt.Subreports(c).Name))
                Try
                    'Error handling since there were cases where the burst value string didn't exist.
                    jnHelpers.jnLogMsg("jnGetReportGroupsForBurstingLoadItIntoJNRRArray", 0568953)
                    ' A field name that is missing from the subreport throws here. The inner catch
                    ' sets the default type and the group values are still loaded, so a missing
                    ' field does not stop the copies from being made.
                    Dim cryFieldValueType As CrystalDecisions.Shared.FieldValueType = pCryBurstingRpt.Subreports(c).DataDefinition.DataFields(vFormula_Value_String_Found_In_Field_002).ValueType
                    ReportRunner.vBurstValueType = cryFieldValueType.ToString
                    jnHelpers.jnLogMsg("jnGetReportGroupsForBurstingLoadItIntoJNRRArray", jn.getVarName(ReportRunner.vBurstValueType), ReportRunner.vBurstValueType, 567000)
                Catch ex As Exception
                    jnHelpers.jnLogMsg("jnGetReportGroupsForBurstingLoadItIntoJNRRArray/Error", "Subreport Name: " & pCryBurstingRpt.Subreports(c).Name & " Burst Value: " & vFormula_Value_String_Found_In_Field_002 & " not set will not burst this report.Error: " & ex.ToString, 0567069)
                    ReportRunner.vBurstValueType = vVALUE_STRING_NOT_FOUND_IN_FIELD_MAPPING_INFO 'This is the default - NORMAL COMPARE
                End Try
                'The subreport totaller nodes are stored somewhere else, so they are read through the client document.
                Dim oTotallerNodes As TotallerNodes = Nothing 'Nothing is VERY IMPORTANT - Otherwise the Totaller nodes from the last subs are also added each time a new type is added which causes issues with the Burst Job.
                Dim oGroupPath As GroupPath = Nothing
                oTotallerNodes = oClientDoc.DataDefController.GroupTotallers
                oGroupPath = gCreateGroupPathFromLevelAndRepType(oClientDoc, piGroupNumber)
                ' The values come from the group totallers of the main report's client document at
                ' level piGroupNumber, not from the subreport.
                oTotallerNodes = oClientDoc.DataDefController.GroupTotallers(oGroupPath)
                Dim ov2 As TotallerNode
                For Each ov2 In oTotallerNodes
                    ' Each entry is "field:value" with the value trimmed. For example, field Acct
                    ' with group value " 100 " gives "Acct:100".
                    paArrayGroupsForBursting.Add(vFormula_Value_String_Found_In_Field_002 & ":" & Trim(ov2.Value))
                Next
            Next
            'Clear Object
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oClientDoc)
            oClientDoc = Nothing
            jnGetReportGroupsForBurstingLoadItIntoJNRRArray = True
        Catch exu As Exception
            jnHelpers.jnLogMsg("jnGetReportGroupsForBurstingLoadItIntoJNRRArray", "Error in Getting Burst Group, Will display all Records/no burst for the group. " & exu.ToString, 0567254)
            jnGetReportGroupsForBurstingLoadItIntoJNRRArray = False
        End Try
    End Function

End Module
