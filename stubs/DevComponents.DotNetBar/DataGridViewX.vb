' Stands in for the DotNetBar controls: the data grid and its button, label and progress-bar columns, built on the
' plain WinForms DataGridView. Each column raises BeforeCellPaint before one of its cells paints.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A data grid.</summary>
    Public Class DataGridViewX
        Inherits DataGridView
    End Class

    Public Delegate Sub BeforeCellPaintEventHandler(sender As Object, e As BeforeCellPaintEventArgs)

    ''' <summary>The cell that is about to paint.</summary>
    Public Class BeforeCellPaintEventArgs
        Inherits EventArgs

        Public Sub New(rowIndex As Integer, columnIndex As Integer)
            Me.RowIndex = rowIndex
            Me.ColumnIndex = columnIndex
        End Sub

        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property ColumnIndex As Integer
    End Class

    ''' <summary>A column of buttons; with ShowText every button shows the column's Text.</summary>
    Public Class DataGridViewButtonXColumn
        Inherits DataGridViewButtonColumn

        Public Event BeforeCellPaint As BeforeCellPaintEventHandler
        Public Event Click As EventHandler

        Public Sub New()
            CellTemplate = New DataGridViewButtonXCell()
        End Sub

        ''' <summary>
        ''' ButtonColor and Image are only held here, so the cells draw plain WinForms buttons with
        ''' text alone, unlike DotNetBar's button column, which shows the image on its buttons.
        ''' </summary>
        Public Property ButtonColor As eButtonColor
        Public Property Image As Image

        Public Property ShowText As Boolean
            Get
                Return UseColumnTextForButtonValue
            End Get
            Set(value As Boolean)
                UseColumnTextForButtonValue = value
            End Set
        End Property

        Friend Sub OnBeforeCellPaint(rowIndex As Integer, columnIndex As Integer)
            RaiseEvent BeforeCellPaint(Me, New BeforeCellPaintEventArgs(rowIndex, columnIndex))
        End Sub

        Friend Sub OnClick(cell As DataGridViewButtonXCell)
            RaiseEvent Click(cell, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A button cell; raises its column's BeforeCellPaint and Click.</summary>
    Public Class DataGridViewButtonXCell
        Inherits DataGridViewButtonCell

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      elementState As DataGridViewElementStates, value As Object, formattedValue As Object,
                                      errorText As String, cellStyle As DataGridViewCellStyle,
                                      advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
            Dim column As DataGridViewButtonXColumn = TryCast(OwningColumn, DataGridViewButtonXColumn)
            If column IsNot Nothing Then
                column.OnBeforeCellPaint(rowIndex, ColumnIndex)
                If column.ShowText Then formattedValue = column.Text
            End If
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        End Sub

        Protected Overrides Sub OnClick(e As DataGridViewCellEventArgs)
            MyBase.OnClick(e)
            Dim column As DataGridViewButtonXColumn = TryCast(OwningColumn, DataGridViewButtonXColumn)
            If column IsNot Nothing Then column.OnClick(Me)
        End Sub
    End Class

    ''' <summary>A column of labels; CellStyles.BackColor, where set, is the background of the cell being painted.</summary>
    Public Class DataGridViewLabelXColumn
        Inherits DataGridViewTextBoxColumn

        Private ReadOnly _cellStyles As New ElementStyle()

        Public Event BeforeCellPaint As BeforeCellPaintEventHandler

        Public Sub New()
            CellTemplate = New DataGridViewLabelXCell()
            [ReadOnly] = True
        End Sub

        Public ReadOnly Property CellStyles As ElementStyle
            Get
                Return _cellStyles
            End Get
        End Property

        Friend Sub OnBeforeCellPaint(rowIndex As Integer, columnIndex As Integer)
            RaiseEvent BeforeCellPaint(Me, New BeforeCellPaintEventArgs(rowIndex, columnIndex))
        End Sub
    End Class

    Public Class DataGridViewLabelXCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      elementState As DataGridViewElementStates, value As Object, formattedValue As Object,
                                      errorText As String, cellStyle As DataGridViewCellStyle,
                                      advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
            Dim column As DataGridViewLabelXColumn = TryCast(OwningColumn, DataGridViewLabelXColumn)
            If column IsNot Nothing Then
                column.OnBeforeCellPaint(rowIndex, ColumnIndex)
                If Not column.CellStyles.BackColor.IsEmpty Then
                    cellStyle = New DataGridViewCellStyle(cellStyle) With {.BackColor = column.CellStyles.BackColor}
                End If
            End If
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        End Sub
    End Class

    ''' <summary>A column that shows its numeric values as progress bars between Minimum and Maximum.</summary>
    Public Class DataGridViewProgressBarXColumn
        Inherits DataGridViewTextBoxColumn

        Public Event BeforeCellPaint As BeforeCellPaintEventHandler

        Public Sub New()
            CellTemplate = New DataGridViewProgressBarXCell()
            [ReadOnly] = True
        End Sub

        Public Property Minimum As Integer = 0
        Public Property Maximum As Integer = 100
        Public Property TextVisible As Boolean = True

        Friend Sub OnBeforeCellPaint(rowIndex As Integer, columnIndex As Integer)
            RaiseEvent BeforeCellPaint(Me, New BeforeCellPaintEventArgs(rowIndex, columnIndex))
        End Sub
    End Class

    Public Class DataGridViewProgressBarXCell
        Inherits DataGridViewTextBoxCell

        Protected Overrides Sub Paint(graphics As Graphics, clipBounds As Rectangle, cellBounds As Rectangle, rowIndex As Integer,
                                      elementState As DataGridViewElementStates, value As Object, formattedValue As Object,
                                      errorText As String, cellStyle As DataGridViewCellStyle,
                                      advancedBorderStyle As DataGridViewAdvancedBorderStyle, paintParts As DataGridViewPaintParts)
            Dim column As DataGridViewProgressBarXColumn = TryCast(OwningColumn, DataGridViewProgressBarXColumn)
            If column Is Nothing Then
                MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
                Return
            End If
            column.OnBeforeCellPaint(rowIndex, ColumnIndex)
            MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, "", errorText, cellStyle, advancedBorderStyle,
                         paintParts And Not DataGridViewPaintParts.ContentForeground)
            Dim number As Double
            If value Is Nothing OrElse Not Double.TryParse(Convert.ToString(value), number) Then Return
            Dim range As Double = Math.Max(1, column.Maximum - column.Minimum)
            Dim fraction As Double = Math.Max(0, Math.Min(1, (number - column.Minimum) / range))
            Dim bar As New Rectangle(cellBounds.X + 2, cellBounds.Y + 3, cellBounds.Width - 5, cellBounds.Height - 7)
            If bar.Width <= 0 OrElse bar.Height <= 0 Then Return
            graphics.FillRectangle(SystemBrushes.ControlLight, bar)
            graphics.FillRectangle(Brushes.LimeGreen, New Rectangle(bar.X, bar.Y, CInt(bar.Width * fraction), bar.Height))
            graphics.DrawRectangle(SystemPens.ControlDark, bar)
            If column.TextVisible Then
                TextRenderer.DrawText(graphics, CInt(fraction * 100) & "%", cellStyle.Font, bar, cellStyle.ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End If
        End Sub
    End Class

End Namespace
