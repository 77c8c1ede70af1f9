Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportAppServer
Imports jnDataGlobals
Imports jnGlobals
Imports jnGlobalSubs
Imports jnDataDBType
Imports jnConstants

Partial Module jnCrystal


    '''/ <summary>
    '''/ End user is expected to know the sequence and positioning of the data.  Some fields can do some formatting. 
    '''/ </summary>
    '''/ <param name="pCryVariablesRpt"></param>
    '''/ <returns>If successful, it returns True.  If not, it returns False and fills the "pstrLastErrorMessage" with the error.</returns>
    '''/ <remarks>The readtoend was originally written for use with AutoHTML campaigns. Each line of data in the report is an element in the AutoHTML campaign.</remarks>
    Friend Function jnGetReportDataAndLoadPassedArrayList(ByVal pCryVariablesRpt As ReportDocument, ByRef pstrLastErrorMessage As String, ByRef aSmartAutoHTMLArrayList As ArrayList) As Boolean
        Try
            ' The list is cleared up front, so it only ever holds this report's lines. If an
            ' error is thrown partway through, the lines read so far stay in the list even
            ' though the function returns False.
            aSmartAutoHTMLArrayList.Clear()
            Dim dt As DataTable = jnDataGetTable()
            'WE'RE TRYING TO EMULATE THE ORDER AND STRUCTURE OF THE aSmartAutoHTMLArrayList in the GET CELL REPORT EXPORT but we're using crystal than given format. 
            Dim intDBFieldCount As Integer = CInt(NumberOfFieldsInDB)
            Dim intLineCounter As Integer = CInt(jnCrystalDataLineCount)

            'SO'S   SO'S   SO'S   SO'S    SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   SO'S   
            Dim ipCryVariablesRpt As ClientDoc.ISCDReportClientDocument = pCryVariablesRpt.ReportClientDocument
            Dim CryRowsetMetaDataExportData As New DataDefModel.RowsetMetaData
            CryRowsetMetaDataExportData.ResultFields = ipCryVariablesRpt.DataDefController.DataDefinition.ResultFields

            Dim IRowsetControllerSO As Controllers.RowsetController = ipCryVariablesRpt.RowsetController
            IRowsetControllerSO.Bookmark = jnCrystalBookmark
            Dim intNumberofRecordsinThisReport As Integer = 0 'NOT GOING TO WORK WITH A CROSSTAB SO CAN'T GET COUNT OF RECORDS IH REPORT AHEAD OF TIME
            For Each CrystalField As DataDefModel.Field In IRowsetControllerSO.DataDefinition.ResultFields
                Dim boolFieldListed As Boolean = CoerceBoolean("Field: " & CrystalField.LongName(DataDefModel.CeLocale.ceLocaleUserDefault))
                intNumberofRecordsinThisReport += uno
            Next CrystalField

            ' This replaces the earlier value with the report's result field count. Every
            ' detail line therefore has the same number of fields.
            intLineCounter = IRowsetControllerSO.DataDefinition.ResultFields.Count

            Dim o As Controllers.RowsetCursor = IRowsetControllerSO.CreateCursor(Nothing, CryRowsetMetaDataExportData, jnCrystalFieldPosition1)
            o.MoveTo(intDBFieldCount, jnCrystalMoveOrigin)
            Dim i As Long = CInt(o.RecordCount)

            Dim boolDone As Boolean = CoerceBoolean((1 = 2))

            Dim strDetailLine As String = ""
            With o
                ' The loop stops only on IsEOF, and the value MoveNext returns is not checked.
                ' A report with no records adds nothing and still returns True.
                While Not .IsEOF
                    Dim boolEOF As Boolean = CoerceBoolean(1 = 2)
                    Dim objExportRecord As DataDefModel.Record = .CurrentRecord
                    ' Each line both starts and ends with the separator. If the separator were
                    ' ";", a record with fields A and B would become ";A;B;".
                    strDetailLine = jnCrystalRecordSeparatorCharacter
                    For intFieldCount As Integer = 0 To intLineCounter - 1
                        strDetailLine += CoerceString(CStr(objExportRecord(intFieldCount))) & jnCrystalRecordSeparatorCharacter
                    Next intFieldCount
                    Dim intRecordPointer As Integer = aSmartAutoHTMLArrayList.Add(strDetailLine)
                    boolEOF = .MoveNext
                End While
                boolDone = CoerceBoolean(1 = 1)
            End With

            CryRowsetMetaDataExportData = Nothing

            Return True

        Catch ex As Exception
            ' The caller gets the fixed prefix followed by the exception text, and the
            ' function returns False instead of letting the error escape.
            pstrLastErrorMessage = c_strErrorMessageUNKNOWN & ex.Message
            Dim boolErrorLogged As Boolean = CoerceBoolean(pstrLastErrorMessage)
            Return False
        End Try

    End Function

    Friend Function jnGetLanguage(ByVal strLanguageSelected As String) As String

        Dim strCeLocale As String = ""
        Dim arryCeLocales As Array = GetType(CommonControls.CeLocale).GetEnumValues
        Dim arryListValuesFormatted As New ArrayList
        Dim arryALLListValues As New ArrayList
        Dim intStartItemNumber As Integer = 1

        For Each celocaleX As Object In arryCeLocales
            ' Each entry is the locale text with the prefix removed, then the delimiter, then
            ' a 1-based number showing its position in enum order.
            Dim intSysDefLanguage As Integer = arryListValuesFormatted.Add(celocaleX.ToString().Replace(c_strCeLocalePrefix, "") _
                                                                           & c_strListValuesDelimiter _
                                                                           & intStartItemNumber.ToString _
                                                                           & c_strListValuesEnd)
            intStartItemNumber += uno
        Next celocaleX

        ' Sorting happens after numbering, so each entry keeps its enum-order number and not
        ' its sorted position.
        arryListValuesFormatted.Sort()

        ' The system default entry is added before the sorted locales, so it always comes
        ' first in the list.
        Dim intSysDefLanguageALL As Integer = arryALLListValues.Add(c_strCodeSystemDefaultLanguage)

        Dim intArrayLoopCounter As Integer = 0
        For intArrayLoopCounter = 0 To arryListValuesFormatted.Count - uno
            Dim intSysDefLanguage As Integer = arryALLListValues.Add(CoerceString(CStr(arryListValuesFormatted(intArrayLoopCounter))))
            ' String.Equals compares ordinally and ignores Option Compare Text. The
            ' preselection only happens when the case matches exactly and the full formatted
            ' entry, including delimiter and number, is the same.
            If String.Equals(CoerceString(CStr(arryListValuesFormatted.Item(intArrayLoopCounter))), strLanguageSelected) Then
                PopUpListBox.ListValuesAlreadySelected = strLanguageSelected
            End If

            'EndOf For intArrayLoopCounter
        Next intArrayLoopCounter

        If arryALLListValues.Count <> 0 Then
            ListLoadLB(PopUpListBox, arryALLListValues)
            PopUpListBox.lstPopUpList.SelectionMode = SelectionMode.One
            PopUpListBox.StartPosition = FormStartPosition.Manual
            Dim drPopUpResult As DialogResult = PopUpListBox.ShowDialog
            ' An empty-cell marker or an empty string leaves the result as "". Callers get ""
            ' when nothing usable was picked.
            If PopUpListBox.ListValuesFormatted <> c_strEHPEmptyCellData Then
                If PopUpListBox.ListValuesFormatted <> "" Then
                    strCeLocale = CoerceString(PopUpListBox.ListValuesFormatted)
                End If
            End If


        End If

        Return strCeLocale

    End Function


End Module
