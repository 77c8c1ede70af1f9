' Reads batch XML to classify it, expands one parameter row into a set of burst records, sorts
' DataTables and checks whether XML names a configured numeric sort field.
' jnCreateParameterBurstRecords resets and then fills the module-wide bIsAParameterBurst,
' strParameterBurstField and strParameterBurstValues, so anything that reads them should run after
' it. The other functions keep no state between calls.
Option Strict On
Option Explicit On
Imports System.IO
Imports System.Xml
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Speech.Synthesis

Partial Module NewsXmlLoader

    ''' <summary>
    ''' Both limits are copied from frmXMLParameter when the module is first used, and gParmMax sets
    ''' how many Table1_Name_ columns the burst scan checks.
    ''' </summary>
    Public gParmMax As Integer = frmXMLParameter.gParmMax
    Public gTableMax As Integer = frmXMLParameter.gTableMax
    Friend strFreeSalesPitch As String = "It is less than free for the first 14 days, but please understand, the cost of this software exceeds the ability to give it away for free. Thanks again for trying it out and I hope you like it!"

    ''' <summary>
    ''' Each branch returns a new empty DataTable. The XML is read only when gLegacyChecksOn is set,
    ''' and that read can flag Form1.Batch1 for saving; malformed XML makes ReadXml throw, and
    ''' nothing here catches it.
    ''' </summary>
    Public Function UpdateBatchXML(ByVal strXML As String) As DataTable
        If gLegacyChecksOn = True Then
            Dim XMLTempDataSet As DataSet = New DataSet
            ' Only the table count of this DataSet is used, and it is disposed in both branches.
            Dim xmlRead3 As System.Data.XmlReadMode = XMLTempDataSet.ReadXml(New StringReader(strXML), gXMLReadMode)
            If XMLTempDataSet.Tables.Count > 325 Then
                ' It is a report burst
                XMLTempDataSet.Dispose()
                Form1.Batch1.bNewBatchThatNeedsToBeSaved = True ' this is the default for a report burst
                LogThis("It is a report burst")
                UpdateBatchXML = New DataTable
            Else
                XMLTempDataSet.Dispose()
                UpdateBatchXML = New DataTable
            End If
        Else
            UpdateBatchXML = New DataTable
        End If
    End Function

    ''' <summary>
    ''' Scans the row for the burst parameter, builds its value list, and imports one copy of
    ''' drTempXMLRecord into XMLTempDataTable for each value. A DBNull column makes CStr throw.
    ''' </summary>
    Public Function jnCreateParameterBurstRecords(ByRef XMLTempDataTable As DataTable, ByVal drTempXMLRecord As DataRow) As Boolean
        bIsAParameterBurst = False ' this is the default
        strParameterBurstField = ""
        strParameterBurstValues = ""
        Dim strParameter As String = ""
        Dim bError As Boolean = False
        ReadMsg("Building xml parameter burst.", False)
        Dim intParameter As Integer ' this saves the parameter number that we have the burst field
        Dim intLastThisRecord As Integer
        Dim intParameterNextAvailable As Integer
        ' Exit For keeps only the first matching column; when none match, the Else branch leaves
        ' strParameter empty, which ends the function early.
        For intParameterNextAvailable = 1 To gParmMax
            strParameter = CStr(drTempXMLRecord.Item("Table1_Name_" & intParameterNextAvailable))
            If strParameter = "const1" Then
                ' Found a burst on a parameter field
                intParameter = intParameterNextAvailable
                strParameterBurstField = "Table1_Name_" & intParameterNextAvailable
                LogThis(strParameter)
                Exit For
            Else
                strParameter = ""
            End If
        Next intParameterNextAvailable
        Dim bSearchDone As Boolean = LogThis("Finished looking for the burst field.")
        If strParameter = "" Then
            Return bError = False
        Else
            If InStr(strParameter, "D.As.Of") > 0 And InStr(strParameter, "D.R.E.") > 0 Then
                ' Found a burst on a date field
                ReadMsg("Building a list of dates...", False)
                strParameter = ParseDateField(strParameter)
                Dim bDisplayDebug As Boolean = LogThis("Show UniqueDate values", bDebugMode)
            Else
                ' Found a numeric or text field
                strParameter = Replace(strParameter, " ", "")
            End If
            strParameterBurstValues = strParameter
            ' Find out how many values are in the list
            intLastThisRecord = parsevalues(strParameterBurstValues, "")
            If intLastThisRecord = 0 Then
                intLastThisRecord = 1
            End If
            If Right(Trim(strParameter), 1) <> "" Then
                strParameter = strParameter & ""
            End If
            Dim bValuesDone As Boolean = LogThis("Values for the burst field are ready.")
            ' The same source row is overwritten on each pass and then copied by ImportRow, so
            ' every imported row keeps the values from its own pass. For example, three values
            ' give three rows with Value_AsOf "1", "2", "3" and Interest 1, 2, 3.
            For intBurstTemp As Integer = 1 To intLastThisRecord
                drTempXMLRecord.Item("Table1_Name_" & intParameter) = Trim(GetParmsValue(strParameter, intBurstTemp, ""))
                drTempXMLRecord.Item("Name_As_Of") = gAsOf.ToString
                drTempXMLRecord.Item("Value_AsOf") = CStr(intBurstTemp)
                drTempXMLRecord.Item("Interest") = intBurstTemp
                XMLTempDataTable.ImportRow(drTempXMLRecord)
            Next intBurstTemp
            Dim bRecordsDone As Boolean = LogThis("Parameter burst records are built.")
            Return bError = True
        End If
    End Function

    ''' <summary>
    ''' Returns a sorted copy made through DefaultView.ToTable, and the input table's view keeps the
    ''' sort that was set. An empty field clears the sort, so the copy keeps the current row order;
    ''' an unknown column name throws.
    ''' </summary>
    Public Function jnSortDataTableAlphabeticallyByFieldName(ByVal dtTable As DataTable, ByVal strFieldSort As String) As DataTable
        If strFieldSort = "" Then
            dtTable.DefaultView.Sort = ""
        Else
            dtTable.DefaultView.Sort = strFieldSort
        End If
        Return dtTable.DefaultView.ToTable()
    End Function

    ''' <summary>
    ''' Returns True only when strXML contains gNumberField and its uppercased form is one of the
    ''' ten listed names; any exception gives False.
    ''' </summary>
    Private Function jnCheckforSortByThisNumberFieldInXML(ByVal strXML As String) As Boolean
        jnCheckforSortByThisNumberFieldInXML = False
        Try
            Dim strNumberField As String = gNumberField
            ' Check to see if this burst has the gNumberField
            Dim bCheck As Boolean = CBool(InStr(strXML, strNumberField))
            If Not bCheck Then Exit Try
            Dim strIt As String = UCase(strNumberField)
            Select Case strIt
                Case "EXPIRE"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "AGE"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "OVERDUE"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "LATEFEES"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "CUSTNO"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "VENDNO"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "JOBNO"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "DEPTNO"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "EMPNO"
                    jnCheckforSortByThisNumberFieldInXML = True
                    Exit Try
                Case "POID"
                    jnCheckforSortByThisNumberFieldInXML = True
            End Select
        Catch ex As Exception
            jnCheckforSortByThisNumberFieldInXML = False
        End Try
    End Function

End Module
