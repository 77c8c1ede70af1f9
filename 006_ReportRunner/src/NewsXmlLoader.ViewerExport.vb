' Builds the default single-row export definition as a DataTable. It takes the column layout from
' DefineExportRecordset, adds one blank row, seeds each setting through PutCol on row 0, then
' walks the rows to write the final defaults directly. Columns named only in the PutCol calls,
' such as C_NAME, keep whatever PutCol stored there. The rest end with the loop's values, which
' are mostly empty strings, zeros or the gFile2DateMask0 mask. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Partial Module NewsXmlLoader

    ''' <summary>
    ''' Returns a fresh table on each call, holding exactly one row whose C_TYPE is C_Export.
    ''' </summary>
    Public Function DefineViewerExportRS() As DataTable
        Dim dtScratch As DataTable
        Dim drNew As DataRow

        Dim nIndex As Integer
        Dim sTableName As String = ""


        dtScratch = DefineExportRecordset()

        ' Row 0 must exist before the PutCol calls, since every one of them addresses row index 0.
        dtScratch.Rows.Add(dtScratch.NewRow)

        PutCol(dtScratch, C_NAME, 0)
        PutCol(dtScratch, C_TYPE, 0)


        PutCol(dtScratch, C_BLLinkNo, 0)                    'PDF Version
        PutCol(dtScratch, C_BLLinkNo2, 0)                    'Excel Version
        PutCol(dtScratch, C_BLLinkNo3, 0)                    'CSV Version
        PutCol(dtScratch, C_TEXT, 0)                   'Dynamic Frame
        PutCol(dtScratch, C_TEXT_2, 0)                 'Remote File Name   spare1
        PutCol(dtScratch, C_XML, 0)

        PutCol(dtScratch, C_INTEGER, 0)                  'Delivery Only
        PutCol(dtScratch, C_INTEGER_2, 0)                  'Do not break by grouping
        PutCol(dtScratch, C_INTEGER_3, 0)                  'Fit Pdf Pages to width


        PutCol(dtScratch, C_BOOKMARKS, 0)            'Pg.Orientation    
        PutCol(dtScratch, C_BOOKMARKS_2, 0)            'Pg Papersize  
        PutCol(dtScratch, C_BOOKMARKS_3, 0)            'Date Used For Filter   
        PutCol(dtScratch, C_FW_ADDCUSTFOOTERTEXT, 0)    'Protect PDF              'Booklet
        PutCol(dtScratch, C_FW_ADDCUSTHEADERTEXT, 0)
        PutCol(dtScratch, C_CHOICES_LOFS, 0)
        PutCol(dtScratch, C_CHOICES_LOFS_2, 0)
        PutCol(dtScratch, C_XPAPERTYPE, 0)

        PutCol(dtScratch, C_FILE, 0)     '"Row,Col,Criteria "
        PutCol(dtScratch, C_FILE_2, gFile2DateMask0)          'CrystalPrint.RowsAndColumns        
        PutCol(dtScratch, C_FILE_3, "0")          'CrystalPrint.SortList Setup   
        PutCol(dtScratch, C_BACKGROUND_WORKSHEET, 0)     '"Row,Col,Criteria "
        PutCol(dtScratch, C_BACKGROUND_WORKSHEET_2, gFile2DateMask0)          'CrystalPrint.RowsAndColumns       
        PutCol(dtScratch, C_BACKGROUND_WORKSHEET_3, 0)          'CrystalPrint.SortList Setup           

        PutCol(dtScratch, C_TABLESUFFIX, 0)       'Extra Text 1
        PutCol(dtScratch, C_TABLENAME, 0)         'Delivery Subject Line
        PutCol(dtScratch, C_TABLEPREFIX, 0)       'Results Sent To
        PutCol(dtScratch, C_FILENAMESUFFIX, 0)     'Done Msg 
        ' With Step 4, only two of every four Parm columns are touched. For gParmMax = 8 the
        ' indices are 1 and 5, so Parm1, Parm2, Parm5 and Parm6 are seeded. If gParmMax is below
        ' 1, the loop does not run.
        For nIndex = 1 To gParmMax Step 4
            PutCol(dtScratch, "Parm" & CStr(nIndex), 0)
            PutCol(dtScratch, "Parm" & CStr(nIndex + 1), 0)
        Next

        PutCol(dtScratch, C_FILEDATE, 0)         'Tally/Rolling
        ' Same Step 4 stride as the Parm loop: gTableMax = 8 seeds the C_TABLE columns suffixed 1
        ' and 5, and a value below 1 seeds none.
        For nIndex = 1 To gTableMax Step 4
            PutCol(dtScratch, C_TABLE & CStr(nIndex), 0)
        Next

        ' The table holds only the row added above, so this body runs once. Its direct assignments
        ' replace whatever PutCol put in the same columns.
        For Each drNew In dtScratch.Rows
            drNew.Item(C_TYPE) = C_Export
            drNew.Item(C_XML) = ""                           'steaming report name

            drNew.Item(C_TEXT) = ""        'e2c
            drNew.Item(C_TEXT_2) = ""                           'steaming report name

            drNew.Item(C_BOOKMARKS) = ""                            'Pg Orientation
            drNew.Item(C_BOOKMARKS_2) = ""                            'Paper Size
            drNew.Item(C_BOOKMARKS_3) = ""                           'Date Used for Filter

            drNew.Item(C_BLLinkNo) = ""
            drNew.Item(C_BLLinkNo2) = ""
            ' Built from C_XML and C_TEXT, both set to empty strings just above, so the stored
            ' value is DELIMChar1 alone. Order matters: moving this line above those assignments
            ' would read the PutCol values instead.
            drNew.Item(C_BLLinkNo3) = drNew.Item(C_XML) & DELIMChar1 & drNew.Item(C_TEXT)            'steaming report name
            drNew.Item(C_FW_ADDCUSTFOOTERTEXT) = ""            'Delivery 
            drNew.Item(C_CHOICES_LOFS) = ""          'CrystalPrint.RowsAndColumns    
            drNew.Item(C_CHOICES_LOFS_2) = ""          'CrystalPrint.RowsAndColumns    

            'pages tab
            drNew.Item(C_FW_ADDCUSTHEADERTEXT) = ""
            drNew.Item(C_FILE) = ""
            ' The two date-mask columns keep a mask value, and their _3 partners keep the text
            ' "0", rather than being blanked like most other columns.
            drNew.Item(C_FILE_2) = gFile2DateMask0
            drNew.Item(C_FILE_3) = "0"
            drNew.Item(C_BACKGROUND_WORKSHEET) = ""        'e2c
            drNew.Item(C_BACKGROUND_WORKSHEET_2) = gFile2DateMask0
            drNew.Item(C_BACKGROUND_WORKSHEET_3) = "0"
            drNew.Item(C_INTEGER) = 0
            drNew.Item(C_INTEGER_2) = 0          'CrystalPrint.RowsAndColumns    
            drNew.Item(C_INTEGER_3) = 0          'CrystalPrint.RowsAndColumns    

            drNew.Item(C_XPAPERTYPE) = ""            'Text Files or Db Date used for Filter
            drNew.Item(C_FILE) = ""                                          '"Row,Col,Criteria 

            ' Uses the same stride as the seeding loop, so it clears exactly the Parm columns that
            ' were seeded above.
            For nIndex = 1 To gParmMax Step 4
                drNew.Item("Parm" & CStr(nIndex)) = ""
                drNew.Item("Parm" & CStr(nIndex + 1)) = ""
            Next


            drNew.Item(C_FILEDATE) = ""                                          '"Row,Col,Criteria "
            drNew.Item(C_TABLEPREFIX) = ""
            drNew.Item(C_TABLENAME) = ""

            drNew.Item(C_TABLESUFFIX) = ""                                         'Extra Text 1

            drNew.Item(C_FILENAMESUFFIX) = ""                                      'Extra Name 1
            ' Clears the same C_TABLE columns the earlier Step 4 loop seeded, leaving each one an
            ' empty string.
            For nIndex = 1 To gTableMax Step 4
                drNew.Item(C_TABLE & CStr(nIndex)) = ""                              'If strings   
            Next

        Next

        Return dtScratch
    End Function


End Module
