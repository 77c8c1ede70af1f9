' Loads batch report rows from an XML file into a table with fixed, all-string columns. The file
' is read into a DataSet and only its first table is used. Each of its rows becomes one output
' row, with trimmed non-blank values, a default date basis and a sequential row id. A missing file
' gives back the empty table with its columns, and a failed read is reported before the same empty
' table is returned.
Option Explicit On
Option Strict On
Imports System.IO

Partial Module NewsXmlLoader


    Public Function DefineBatchBurstRS(strXML As String) As DataTable

        Dim dt As DataTable = jnDataAccessTools.CreateTableInstance(vbMODULELBL & "DefineBatchBurstRS")

        ' Every column is typed String, so the date and row id written below are stored as text.
        dt.Columns.Add(colDateBasis, GetType(String))
        dt.Columns.Add(gcsCOLVAL_ROW_ID, GetType(String))
        dt.Columns.Add(gcsGROUP_NAME, GetType(String))
        dt.Columns.Add(gcsBV_ID, GetType(String))
        dt.Columns.Add(gcsENTITY_ID, GetType(String))
        dt.Columns.Add(gcsENTITY_NUM, GetType(String))
        dt.Columns.Add(gcsEvt_ID, GetType(String))
        dt.Columns.Add(gcsEVENT_NAME, GetType(String))
        dt.Columns.Add(gcsCOLVAL_COL_ID, GetType(String))

        If File.Exists(strXML) Then

            Dim ds As DataSet = CreateDataSetInstance()
            Dim vwMain As DataView = Nothing

            Try

                ds.ReadXml(strXML, gXMLReadMode)

                vwMain = jnDataTools.TableToView(ds.Tables(0))

            Catch exC As Exception
                Call HandleException(vbMODULELBL & "Define_df_XML_Batches.SetXMLReadMode[" & ReportsXML & "]" & exC.Message)
                ' The GUI path shows its own invalid-file notice, while command-line runs write to
                ' the console; both return the empty table.
                If Not gbRunningCommandLine Then
                    Call ReportsXMLInvalid()
                    Return dt
                Else
                    Console.WriteLine("Batch Reports (Recurring) XML File is corrupted: " & vbCrLf & vbCrLf & strXML & vbCrLf & vbCrLf & "Filename: " & gCurrentXMLFileName & vbCrLf & "Contact the ODS Development Team to resolve this issue.")
                    Return dt
                End If
            End Try

            Dim iBatchCnt As Integer = START_ROW
            For Each dr As DataRow In vwMain.Table.Rows

                ' Lets the UI keep handling events while rows are copied.
                Call Application.DoEvents()
                Dim drDN As DataRow = dt.NewRow

                For iCoord = START_COLUMN To (vwMain.Table.Columns.Count - 1)
                    Dim strColumnName As String = vwMain.Table.Columns.Item(iCoord).ColumnName
                    ' Columns named ATTR:* or ATTRIBUTE:* are skipped; every other source column
                    ' must exist in the output schema, or the assignment throws.
                    If Trim(strColumnName) <> "ATTR:*" And Trim(strColumnName) <> "ATTRIBUTE:*" Then
                        If Not (Trim(dr.Item(strColumnName).ToString) = "") Then
                            If TypeOf dr.Item(strColumnName) Is String Then
                                drDN.Item(strColumnName) = Trim(dr.Item(strColumnName).ToString)
                            Else
                                drDN.Item(strColumnName) = dr.Item(strColumnName)
                            End If
                        End If
                    End If
                Next
                If Trim(drDN.Item(colDateBasis).ToString) = "" Then
                    drDN.Item(colDateBasis) = Today
                End If
                ' The first row gets START_ROW, the next START_ROW + ROW_N, and so on.
                drDN.Item(gcsCOLVAL_ROW_ID) = iBatchCnt
                iBatchCnt = iBatchCnt + ROW_N

                dt.Rows.Add(drDN)
            Next

        End If

        Return dt

    End Function
End Module
