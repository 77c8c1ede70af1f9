' Turns a queue-initiator XML string into a DataTable of batch-documentor rows. Each row gets the
' column set from define_BatchDocumentor, plus fixed columns, parameter columns and a group-name
' column. The XML is loaded through fXMLintoDataSet, and only the first table of that DataSet is
' read. When FreeTable succeeds, one pass adds placeholder rows: yesterday's dates plus the first
' report's name. A second pass then adds rows filled from the XML. Both passes add one row per
' source row, so three queue rows yield six rows when FreeTable is True and three otherwise.
' Option Compare Text makes every string "=" here case-insensitive.
Option Compare Text

Partial Module NewsXmlLoader

#Region " DefineBatchDocumentorRS "


  Public Function DefineBatchDocumentorRS(strXML As String) As DataTable

    Dim ds As New DataSet
    Dim dv As DataView

    Dim o_DataTable As DataTable = define_BatchDocumentor()

    With o_DataTable
      ' These columns are appended to whatever define_BatchDocumentor already defines, so a name
      ' clash with that table makes Add throw.
      .Columns.Add("ParmFromValue", GetType(System.String))
      .Columns.Add("ParmToValue", GetType(System.String))
      .Columns.Add("SortCriteria", GetType(System.Int32))
      .Columns.Add("RecipEmail", GetType(System.String))
      .Columns.Add("RecipPfEmail", GetType(System.String))
      .Columns.Add("SubFromInit", GetType(System.String))
      .Columns.Add("SubToInit", GetType(System.String))
      .Columns.Add("Subject", GetType(System.String))
      .Columns.Add("AppFileName", GetType(System.String))
      .Columns.Add("ActualRecipSet", GetType(System.Int32))
      .Columns.Add("DefaultReport", GetType(System.String))
      .Columns.Add("FileStatus", GetType(System.String))
    End With

    With o_DataTable
      ' Adds Parm1Value through Parm{gParmMax}Value. Both passes below write Parm1Value to
      ' Parm5Value, so gParmMax must be at least 5 for those writes to find their columns.
      For parmValue As Integer = 1 To gParmMax
        .Columns.Add("Parm" & parmValue & "Value", GetType(System.String))
      Next
      .Columns.Add("GroupNameValue", GetType(System.String))
    End With


    '================================================================================================
    ' Filters xml by selected dates.  Populates DataTable to return.
    '================================================================================================
    Dim rsXML As Boolean = gXMLReadMode

    ds = fXMLintoDataSet("QueueInitiator", strXML, gXMLReadMode)

    Dim rsDefaultReport As Boolean = gXMLReadMode
    ' Both passes read only the first table the loader produces, through its default view.
    dv = (ds.Tables(0).DefaultView())

    'This section populates the final ds with values.
    Dim strDefaultReport As String = ""
    Dim intDefaultReportCount As Integer = Val(dv.Table.Rows.Count & "")

    ' The placeholder pass runs only when FreeTable returns True. Otherwise the result holds only
    ' the rows built by the second pass.
    If FreeTable("DefaultReport", strDefaultReport, "") Then

      Dim drNew As DataRow
      For Each oDataRow As DataRow In dv.Table.Rows

        drNew = o_DataTable.NewRow

        With oDataRow

          Dim strReportCount As String = ""
          Dim intReportCount As Integer = Val(dv.Table.Rows.Count - 1 & "")

          ' The For bound is evaluated once before the counter is assigned, so reusing the
          ' variable is harmless: with 3 rows the bound is 2 and indices 0, 1 and 2 are visited.
          For intReportCount = 0 To intReportCount Step 1

            Dim strDefaultParmSwitch As String = dv.Item(intReportCount).Item("Report").ToString.Trim
            ' Under Option Compare Text a leading "x" also matches. For example, "XSales" becomes
            ' "Sales", keeping at most 250 characters after the prefix.
            If Mid(strDefaultParmSwitch, 1, 1) = "X" Then
              strDefaultParmSwitch = Mid(strDefaultParmSwitch, 2, 250)
            End If

            'ONLY populates Data from the FIRST Report.  Remember there may be up to 30 REPORTS in one QI.
            If intReportCount = 0 Then

              ' Only index 0 writes, so every placeholder row carries the first report's name.
              ' Both dates are one day before Date.Now, including the current time of day.
              With drNew

                'There is at least one report.
                '-----------------------------
                .Item("ParmFromValue") = DateAdd(DateInterval.Day, -1, Date.Now)
                .Item("ParmToValue") = DateAdd(DateInterval.Day, -1, Date.Now)
                .Item("SortCriteria") = 0
                .Item("RecipEmail") = ""
                .Item("RecipPfEmail") = ""
                .Item("SubFromInit") = ""
                .Item("SubToInit") = ""
                .Item("Subject") = ""
                .Item("ActualRecipSet") = 0

                .Item("AppFileName") = ""

                .Item("Parm1Value") = ""
                .Item("Parm2Value") = ""
                .Item("Parm3Value") = ""
                .Item("Parm4Value") = ""
                .Item("Parm5Value") = ""

                .Item("DefaultReport") = strDefaultParmSwitch

                .Item("FileStatus") = ""

              End With

            End If

          Next

        End With 'oDataRow

        ' Every outer pass produces the same content, so this adds as many identical placeholder
        ' rows as there are source rows.
        o_DataTable.Rows.Add(drNew)

      Next 'oDataRow

    End If 'strDefaultReport

    '-----------------------------------------------------------------------------------------
    'This section populates the final DataSet with values.
    '-----------------------------------------------------------------------------------------

    Dim rsupdated As Boolean = gXMLReadMode
    dv = (ds.Tables(0).DefaultView())

    Dim drFinal As DataRow
    For Each oDataRow As DataRow In dv.Table.Rows

      drFinal = o_DataTable.NewRow

      ' As in the first pass, the bound is read once, so the counter walks every source row for
      ' each row being built.
      Dim intDvCount As Integer = dv.Table.Rows.Count - 1

      With oDataRow

        'ONLY populates Data from the FIRST Report.  Remember there may be up to 30 REPORTS in one QI.
        For intDvCount = 0 To intDvCount Step 1

          With drFinal

            Dim strReportParmNumber As String = dv.Item(intDvCount).Item("ReportParmNumber").ToString & ""
            ' A blank or non-numeric ReportParmNumber gives Val 0 and falls back to Parm1Value. A
            ' value of "4" targets Parm4Value, and any number above gParmMax names a column that
            ' does not exist.
            If Val(strReportParmNumber) = 0 Then strReportParmNumber = "1"

            Dim strParm As String = "Parm" & "" & strReportParmNumber & "Value"

            'For Bursting recipients the value of Parm4Value could be a Country name and thus greater than 128 char.
            Dim intParmLen As Integer = 0
            If strParm = "Parm1Value" Then
              intParmLen = 50
            ElseIf strParm = "Parm4Value" Then
              intParmLen = gParmValueLng
            Else
              intParmLen = gParmValueLng2
            End If

            ' On a fresh row the column holds DBNull, whose ToString is "". The first source row
            ' therefore always fills the row. A later row fills it only if its chosen Parm column
            ' is still blank, for example because an earlier Value came through empty.
            If .Item(strParm).ToString = "" Or .Item(strParm).ToString = " " Then

              'There is at least one report.
              '-----------------------------
              .Item("ParmFromValue") = CDate(dv.Item(intDvCount).Item("Parm1From"))
              .Item("ParmToValue") = CDate(dv.Item(intDvCount).Item("Parm1To"))

              .Item("SortCriteria") = CStr(dv.Item(intDvCount).Item("Sort"))

              ' RecipEmail is trimmed while RecipPfEmail keeps the raw recipient text.
              .Item("RecipEmail") = CStr(dv.Item(intDvCount).Item("Recipient")).Trim
              .Item("RecipPfEmail") = CStr(dv.Item(intDvCount).Item("Recipient"))

              .Item("SubFromInit") = Trim(dv.Item(intDvCount).Item("Parm4Value1").ToString & "")
              .Item("SubToInit") = Trim(dv.Item(intDvCount).Item("Parm5Value1").ToString & "")

              .Item("Subject") = dv.Item(intDvCount).Item("Subject").ToString & ""

              .Item("ActualRecipSet") = CStr(dv.Item(intDvCount).Item("ActualRecipSet"))

              .Item("AppFileName") = dv.Item(intDvCount).Item("ApplicationFile").ToString & ""

              .Item("Parm1Value") = dv.Item(intDvCount).Item("Value").ToString & ""
              .Item("Parm2Value") = dv.Item(intDvCount).Item("Value1").ToString & ""
              .Item("Parm3Value") = dv.Item(intDvCount).Item("Value2").ToString & ""
              .Item("Parm4Value") = dv.Item(intDvCount).Item("Value3").ToString & ""
              .Item("Parm5Value") = dv.Item(intDvCount).Item("Value4").ToString & ""

            End If

            '<category xml="GroupNameXML">

            .Item("GroupNameValue") = dv.Item(intDvCount).Item("GroupNameXML").ToString & ""


          End With 'drFinal

        Next

      End With 'oDataRow

      ' GroupNameValue is overwritten on every inner pass, so it ends with the last source row's
      ' value. Each added row is identical to the others.
      o_DataTable.Rows.Add(drFinal)

    Next 'oDataRow

    Dim rsFinished As Boolean = gXMLReadMode

    '----------------------------------------------------------------------------------------------------------------------

    Return o_DataTable

  End Function

#End Region

End Module
