' Stand-in for the SmartXLS spreadsheet library: the members the suite calls.
' A WorkBook reads and writes real .xls (read/write) and .xlsx (readXLSX/writeXLSX) files through the NPOI package.
' Rows and columns are 0-based; cell and range calls work on the current sheet (the Sheet property).
' A password given to write/writeXLSX protects every sheet with it (NPOI cannot encrypt a file here).
Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel

Namespace SmartXLS

    ''' <summary>The cells that find matched: its first row and column.</summary>
    Public Class RangeArea
        Public Property FirstRow As Integer
        Public Property FirstCol As Integer
    End Class

    ''' <summary>The document properties of a workbook; what is set goes into the workbook's file.</summary>
    Public Class DocumentProperty
        Private ReadOnly book As IWorkbook

        Friend Sub New(book As IWorkbook)
            Me.book = book
        End Sub

        Public Property Author As String
            Get
                If TypeOf book Is XSSFWorkbook Then Return DirectCast(book, XSSFWorkbook).GetProperties().CoreProperties.Creator
                Return SummaryInformation().Author
            End Get
            Set(value As String)
                If TypeOf book Is XSSFWorkbook Then
                    DirectCast(book, XSSFWorkbook).GetProperties().CoreProperties.Creator = value
                Else
                    SummaryInformation().Author = value
                End If
            End Set
        End Property

        Public Property Title As String
            Get
                If TypeOf book Is XSSFWorkbook Then Return DirectCast(book, XSSFWorkbook).GetProperties().CoreProperties.Title
                Return SummaryInformation().Title
            End Get
            Set(value As String)
                If TypeOf book Is XSSFWorkbook Then
                    DirectCast(book, XSSFWorkbook).GetProperties().CoreProperties.Title = value
                Else
                    SummaryInformation().Title = value
                End If
            End Set
        End Property

        Private Function SummaryInformation() As NPOI.HPSF.SummaryInformation
            Dim hssf As HSSFWorkbook = DirectCast(book, HSSFWorkbook)
            If hssf.SummaryInformation Is Nothing Then hssf.CreateInformationProperties()
            Return hssf.SummaryInformation
        End Function
    End Class

    Public Class WorkBook
        ''' <summary>deleteRange: the cells below the deleted rows move up.</summary>
        Public Const ShiftRows As Short = 1

        Private book As IWorkbook
        Private currentSheet As Integer
        Private selection As CellRangeAddress

#Region "files"

        Public Sub read(fileName As String)
            Using stream As FileStream = File.OpenRead(fileName)
                Open(New HSSFWorkbook(stream))
            End Using
        End Sub

        Public Sub readXLSX(fileName As String)
            Using stream As FileStream = File.OpenRead(fileName)
                Open(New XSSFWorkbook(stream))
            End Using
        End Sub

        Public Sub write(fileName As String, Optional password As String = Nothing)
            Save(fileName, password, xlsx:=False)
        End Sub

        Public Sub writeXLSX(fileName As String, Optional password As String = Nothing)
            Save(fileName, password, xlsx:=True)
        End Sub

        Public Sub release()
            If book IsNot Nothing Then book.Close()
            book = Nothing
            selection = Nothing
        End Sub

        Private Sub Open(newBook As IWorkbook)
            release()
            book = newBook
            If book.NumberOfSheets = 0 Then book.CreateSheet()
            currentSheet = book.ActiveSheetIndex
        End Sub

        ''' <summary>The workbook, an empty one of the file's kind where nothing was read.</summary>
        Private Function Workbook(Optional xlsx As Boolean = False) As IWorkbook
            If book Is Nothing Then Open(If(xlsx, CType(New XSSFWorkbook(), IWorkbook), New HSSFWorkbook()))
            Return book
        End Function

        Private Sub Save(fileName As String, password As String, xlsx As Boolean)
            Dim target As IWorkbook = Workbook(xlsx)
            ' When the file is written in the other format, this stub opens the converted copy in
            ' place of its own workbook, so later calls work on a workbook of the new kind, the
            ' selection is dropped, and only number format and alignment survive from the cell
            ' formats. SmartXLS writes either format from the same workbook without replacing it.
            If (TypeOf target Is XSSFWorkbook) <> xlsx Then
                ' Written in the other format: the sheets are copied into a workbook of that kind.
                Dim converted As IWorkbook = If(xlsx, CType(New XSSFWorkbook(), IWorkbook), New HSSFWorkbook())
                Dim styles As New Dictionary(Of Short, ICellStyle)
                For i As Integer = 0 To target.NumberOfSheets - 1
                    CopySheetContent(target.GetSheetAt(i), converted.CreateSheet(target.GetSheetName(i)), styles)
                Next
                converted.SetActiveSheet(currentSheet)
                Open(converted)
                target = converted
            End If
            If Not String.IsNullOrEmpty(password) Then
                For i As Integer = 0 To target.NumberOfSheets - 1
                    target.GetSheetAt(i).ProtectSheet(password)
                Next
            End If
            Using stream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                target.Write(stream)
            End Using
        End Sub

#End Region

#Region "sheets"

        Public Property NumSheets As Integer
            Get
                Return Workbook().NumberOfSheets
            End Get
            Set(value As Integer)
                Dim target As IWorkbook = Workbook()
                While target.NumberOfSheets < value
                    target.CreateSheet(FreeSheetName(target, target.NumberOfSheets + 1))
                End While
                While target.NumberOfSheets > Math.Max(1, value)
                    target.RemoveSheetAt(target.NumberOfSheets - 1)
                End While
                If currentSheet >= target.NumberOfSheets Then Sheet = target.NumberOfSheets - 1
            End Set
        End Property

        ''' <summary>The current sheet: the one that cell and range calls work on, and that the file opens on.</summary>
        Public Property Sheet As Integer
            Get
                Return currentSheet
            End Get
            Set(value As Integer)
                Dim target As IWorkbook = Workbook()
                If value < 0 OrElse value >= target.NumberOfSheets Then Throw New ArgumentOutOfRangeException(NameOf(Sheet))
                currentSheet = value
                selection = Nothing
                target.SetActiveSheet(value)
                target.SetSelectedTab(value)
            End Set
        End Property

        Public Sub setSheetName(index As Integer, name As String)
            Workbook().SetSheetName(index, name)
        End Sub

        ''' <summary>Puts a copy of the current sheet at the index.</summary>
        Public Sub copySheet(index As Integer)
            Dim target As IWorkbook = Workbook()
            Dim copy As ISheet = target.CloneSheet(currentSheet)
            target.SetSheetOrder(copy.SheetName, index)
            target.SetActiveSheet(currentSheet)
        End Sub

        ''' <summary>Replaces the content of sheet toIndex with that of sheet fromIndex of another workbook.</summary>
        Public Sub copySheet(source As WorkBook, fromIndex As Integer, toIndex As Integer)
            Dim toSheet As ISheet = Workbook().GetSheetAt(toIndex)
            For r As Integer = toSheet.LastRowNum To 0 Step -1
                If toSheet.GetRow(r) IsNot Nothing Then toSheet.RemoveRow(toSheet.GetRow(r))
            Next
            CopySheetContent(source.Workbook().GetSheetAt(fromIndex), toSheet, New Dictionary(Of Short, ICellStyle))
        End Sub

        Private Shared Sub CopySheetContent(fromSheet As ISheet, toSheet As ISheet, styles As Dictionary(Of Short, ICellStyle))
            Dim lastColumn As Integer = -1
            For r As Integer = 0 To fromSheet.LastRowNum
                Dim fromRow As IRow = fromSheet.GetRow(r)
                If fromRow Is Nothing Then Continue For
                Dim toRow As IRow = toSheet.CreateRow(r)
                toRow.Height = fromRow.Height
                For Each fromCell As ICell In fromRow.Cells
                    Dim toCell As ICell = toRow.CreateCell(fromCell.ColumnIndex)
                    CopyCell(fromCell, toCell, styles)
                    lastColumn = Math.Max(lastColumn, fromCell.ColumnIndex)
                Next
            Next
            For c As Integer = 0 To lastColumn
                toSheet.SetColumnWidth(c, fromSheet.GetColumnWidth(c))
                toSheet.SetColumnHidden(c, fromSheet.IsColumnHidden(c))
            Next
            For i As Integer = 0 To fromSheet.NumMergedRegions - 1
                toSheet.AddMergedRegion(fromSheet.GetMergedRegion(i).Copy())
            Next
        End Sub

        Private Shared Function FreeSheetName(target As IWorkbook, number As Integer) As String
            Dim name As String = "Sheet" & number
            While target.GetSheet(name) IsNot Nothing
                number += 1
                name = "Sheet" & number
            End While
            Return name
        End Function

        Private Function CurrentWorksheet() As ISheet
            Return Workbook().GetSheetAt(currentSheet)
        End Function

#End Region

#Region "workbook settings"

        Public ReadOnly Property DocumentProperty As DocumentProperty
            Get
                Return New DocumentProperty(Workbook())
            End Get
        End Property

        ''' <summary>Set: every formula is worked out again when the file is opened.</summary>
        Public Property AutoRecalc As Boolean
            Get
                Return CurrentWorksheet().ForceFormulaRecalculation
            End Get
            Set(value As Boolean)
                Dim target As IWorkbook = Workbook()
                For i As Integer = 0 To target.NumberOfSheets - 1
                    target.GetSheetAt(i).ForceFormulaRecalculation = value
                Next
            End Set
        End Property

#End Region

#Region "rows, columns and cells of the current sheet"

        ''' <summary>The last row that holds a cell; -1 for an empty sheet.</summary>
        Public ReadOnly Property LastRow As Integer
            Get
                Dim target As ISheet = CurrentWorksheet()
                For r As Integer = target.LastRowNum To 0 Step -1
                    Dim row As IRow = target.GetRow(r)
                    If row IsNot Nothing AndAlso row.LastCellNum > 0 Then Return r
                Next
                Return -1
            End Get
        End Property

        ''' <summary>The last column that holds a cell in any row; -1 for an empty sheet.</summary>
        Public ReadOnly Property LastCol As Integer
            Get
                Dim target As ISheet = CurrentWorksheet()
                Dim last As Integer = -1
                For r As Integer = 0 To target.LastRowNum
                    Dim row As IRow = target.GetRow(r)
                    If row IsNot Nothing Then last = Math.Max(last, row.LastCellNum - 1)
                Next
                Return last
            End Get
        End Property

        Public Sub setColHidden(col As Integer, hidden As Boolean)
            CurrentWorksheet().SetColumnHidden(col, hidden)
        End Sub

        ''' <summary>Width in 1/256ths of a character.</summary>
        Public Sub setColWidth(col As Integer, width As Integer)
            CurrentWorksheet().SetColumnWidth(col, Math.Min(width, 255 * 256))
        End Sub

        ''' <summary>Fits the column to its widest text.</summary>
        Public Sub setColWidthAuto(col As Integer, autoFit As Boolean)
            If autoFit Then CurrentWorksheet().AutoSizeColumn(col)
        End Sub

        Public Sub setSelection(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            selection = New CellRangeAddress(row1, Math.Max(row1, row2), col1, Math.Max(col1, col2))
        End Sub

        ''' <summary>Puts an auto filter on the selected range.</summary>
        Public Sub autoFilter()
            If selection Is Nothing Then Throw New InvalidOperationException("No range is selected.")
            CurrentWorksheet().SetAutoFilter(selection)
        End Sub

        Public Sub setActiveCell(row As Integer, col As Integer)
            CurrentWorksheet().ActiveCell = New CellAddress(row, col)
        End Sub

        Public Function getText(row As Integer, col As Integer) As String
            Dim cell As ICell = GetCell(row, col, create:=False)
            If cell Is Nothing Then Return ""
            ' Used here without a formula evaluator, NPOI's DataFormatter gives a formula cell's
            ' formula text rather than its result. SmartXLS calculates the formula and returns its
            ' formatted result.
            Return New DataFormatter().FormatCellValue(cell)
        End Function

        ''' <summary>Sets the cell's text; an empty text empties the cell.</summary>
        Public Sub setText(row As Integer, col As Integer, text As String)
            Dim cell As ICell = GetCell(row, col, create:=True)
            If String.IsNullOrEmpty(text) Then
                cell.SetBlank()
            Else
                cell.SetCellValue(text)
            End If
        End Sub

        ''' <summary>What the cell holds: 0 nothing, 1 a number, 2 text, 3 a logical value, 4 an error, 5 a formula.</summary>
        Public Overloads Function [getType](row As Integer, col As Integer) As Short
            Dim cell As ICell = GetCell(row, col, create:=False)
            If cell Is Nothing Then Return 0
            Select Case cell.CellType
                Case CellType.Numeric : Return 1
                Case CellType.String : Return CShort(If(cell.StringCellValue = "", 0, 2))
                Case CellType.Boolean : Return 3
                Case CellType.Error : Return 4
                Case CellType.Formula : Return 5
                Case Else : Return 0
            End Select
        End Function

        ''' <summary>
        ''' The first cell from (row, col) on, row by row (or column by column when searchByRows is False), whose
        ''' text holds findWhat (a regular expression when regularExpression is set); Nothing when none does.
        ''' </summary>
        Public Function find(row As Integer, col As Integer, findWhat As String, matchCase As Boolean, regularExpression As Boolean,
                             searchByRows As Boolean) As RangeArea
            Dim options As Text.RegularExpressions.RegexOptions = If(matchCase, Text.RegularExpressions.RegexOptions.None, Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim pattern As String = If(regularExpression, findWhat, Text.RegularExpressions.Regex.Escape(findWhat))
            Dim matcher As New Text.RegularExpressions.Regex(pattern, options)
            Dim cells As New List(Of ICell)
            Dim target As ISheet = CurrentWorksheet()
            For r As Integer = 0 To target.LastRowNum
                Dim sheetRow As IRow = target.GetRow(r)
                If sheetRow IsNot Nothing Then cells.AddRange(sheetRow.Cells)
            Next
            Dim ordered As IEnumerable(Of ICell) = If(searchByRows,
                cells.OrderBy(Function(c) c.RowIndex).ThenBy(Function(c) c.ColumnIndex),
                cells.OrderBy(Function(c) c.ColumnIndex).ThenBy(Function(c) c.RowIndex))
            For Each cell As ICell In ordered
                Dim beforeStart As Boolean = If(searchByRows,
                    cell.RowIndex < row OrElse (cell.RowIndex = row AndAlso cell.ColumnIndex < col),
                    cell.ColumnIndex < col OrElse (cell.ColumnIndex = col AndAlso cell.RowIndex < row))
                If Not beforeStart AndAlso matcher.IsMatch(New DataFormatter().FormatCellValue(cell)) Then
                    Return New RangeArea With {.FirstRow = cell.RowIndex, .FirstCol = cell.ColumnIndex}
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>Empties the cells of the range (values and formats).</summary>
        Public Sub clearRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            Dim target As ISheet = CurrentWorksheet()
            For r As Integer = row1 To row2
                Dim sheetRow As IRow = target.GetRow(r)
                If sheetRow Is Nothing Then Continue For
                For Each cell As ICell In sheetRow.Cells.Where(Function(c) c.ColumnIndex >= col1 AndAlso c.ColumnIndex <= col2).ToList()
                    sheetRow.RemoveCell(cell)
                Next
            Next
        End Sub

        ''' <summary>Deletes the cells of the range; with ShiftRows the cells below, in the same columns, move up.</summary>
        Public Sub deleteRange(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, shift As Short)
            ' This stub throws for any shift but ShiftRows, whereas SmartXLS also takes its
            ' constants for shifting cells sideways.
            If shift <> ShiftRows Then Throw New ArgumentOutOfRangeException(NameOf(shift))
            Dim target As ISheet = CurrentWorksheet()
            Dim count As Integer = row2 - row1 + 1
            If count <= 0 Then Return
            Dim lastRowNumber As Integer = target.LastRowNum
            If col1 <= 0 AndAlso col2 >= LastCol Then
                ' Whole rows: the sheet moves them, with their heights and merged cells.
                For r As Integer = row1 To Math.Min(row2, lastRowNumber)
                    If target.GetRow(r) IsNot Nothing Then target.RemoveRow(target.GetRow(r))
                Next
                If row2 < lastRowNumber Then target.ShiftRows(row2 + 1, lastRowNumber, -count)
                Return
            End If
            clearRange(row1, col1, row2, col2)
            Dim styles As New Dictionary(Of Short, ICellStyle)
            For r As Integer = row2 + 1 To lastRowNumber
                Dim fromRow As IRow = target.GetRow(r)
                If fromRow Is Nothing Then Continue For
                For Each fromCell As ICell In fromRow.Cells.Where(Function(c) c.ColumnIndex >= col1 AndAlso c.ColumnIndex <= col2).ToList()
                    CopyCell(fromCell, GetCell(r - count, fromCell.ColumnIndex, create:=True), styles)
                    fromRow.RemoveCell(fromCell)
                Next
            Next
        End Sub

        ''' <summary>Copies the cells of the source range (values and formats) to the destination range of the current sheet.</summary>
        Public Sub copyRange(toRow1 As Integer, toCol1 As Integer, toRow2 As Integer, toCol2 As Integer,
                             fromRow1 As Integer, fromCol1 As Integer, fromRow2 As Integer, fromCol2 As Integer)
            Dim styles As New Dictionary(Of Short, ICellStyle)
            Dim values As New List(Of Tuple(Of Integer, Integer, ICell))
            For r As Integer = 0 To Math.Min(toRow2 - toRow1, fromRow2 - fromRow1)
                For c As Integer = 0 To Math.Min(toCol2 - toCol1, fromCol2 - fromCol1)
                    values.Add(Tuple.Create(toRow1 + r, toCol1 + c, GetCell(fromRow1 + r, fromCol1 + c, create:=False)))
                Next
            Next
            For Each item As Tuple(Of Integer, Integer, ICell) In values
                If item.Item3 Is Nothing Then
                    Dim existing As ICell = GetCell(item.Item1, item.Item2, create:=False)
                    If existing IsNot Nothing Then existing.Row.RemoveCell(existing)
                ElseIf item.Item3.RowIndex <> item.Item1 OrElse item.Item3.ColumnIndex <> item.Item2 Then
                    CopyCell(item.Item3, GetCell(item.Item1, item.Item2, create:=True), styles)
                End If
            Next
        End Sub

        Private Function GetCell(row As Integer, col As Integer, create As Boolean) As ICell
            Dim target As ISheet = CurrentWorksheet()
            Dim sheetRow As IRow = target.GetRow(row)
            If sheetRow Is Nothing Then
                If Not create Then Return Nothing
                sheetRow = target.CreateRow(row)
            End If
            Dim cell As ICell = sheetRow.GetCell(col)
            If cell Is Nothing AndAlso create Then cell = sheetRow.CreateCell(col)
            Return cell
        End Function

        ''' <summary>Copies value and format; a format from another workbook is copied once per copy (styles holds the copies).</summary>
        Private Shared Sub CopyCell(fromCell As ICell, toCell As ICell, styles As Dictionary(Of Short, ICellStyle))
            Select Case fromCell.CellType
                Case CellType.Numeric : toCell.SetCellValue(fromCell.NumericCellValue)
                Case CellType.String : toCell.SetCellValue(fromCell.StringCellValue)
                Case CellType.Boolean : toCell.SetCellValue(fromCell.BooleanCellValue)
                Case CellType.Formula : toCell.SetCellFormula(fromCell.CellFormula)
                Case CellType.Error : toCell.SetCellErrorValue(fromCell.ErrorCellValue)
                Case Else : toCell.SetBlank()
            End Select
            Dim fromStyle As ICellStyle = fromCell.CellStyle
            If fromStyle Is Nothing Then Return
            Dim toBook As IWorkbook = toCell.Sheet.Workbook
            If fromCell.Sheet.Workbook Is toBook Then
                toCell.CellStyle = fromStyle
            Else
                Dim clone As ICellStyle = Nothing
                If Not styles.TryGetValue(fromStyle.Index, clone) Then
                    clone = toBook.CreateCellStyle()
                    If fromCell.Sheet.Workbook.GetType() Is toBook.GetType() Then
                        clone.CloneStyleFrom(fromStyle)
                    Else
                        ' Between .xls and .xlsx only the number format and the alignment carry over.
                        clone.DataFormat = toBook.CreateDataFormat().GetFormat(fromStyle.GetDataFormatString())
                        clone.Alignment = fromStyle.Alignment
                        clone.VerticalAlignment = fromStyle.VerticalAlignment
                        clone.WrapText = fromStyle.WrapText
                    End If
                    styles(fromStyle.Index) = clone
                End If
                toCell.CellStyle = clone
            End If
        End Sub

#End Region

    End Class

End Namespace
