' Stands in for the DotNetBar controls: labels, buttons, panels and splitters, each a plain WinForms control that
' shows and holds what the code sets.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>A label with a background style and a string alignment.</summary>
    Public Class LabelX
        Inherits Label

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private _textAlignment As StringAlignment = StringAlignment.Near
        Private _textLineAlignment As StringAlignment = StringAlignment.Center

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
        End Sub

        ''' <summary>
        ''' BackgroundStyle is only held here and never painted, unlike DotNetBar's LabelX, which
        ''' draws its background and border from it.
        ''' </summary>
        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        ''' <summary>
        ''' Style and WordWrap are only held and change nothing in how this label draws, whereas in
        ''' DotNetBar's LabelX, WordWrap breaks long text onto more lines.
        ''' </summary>
        Public Property Style As eDotNetBarStyle
        Public Property WordWrap As Boolean

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                TextAlign = ToContentAlignment(_textAlignment, _textLineAlignment)
            End Set
        End Property

        Public Property TextLineAlignment As StringAlignment
            Get
                Return _textLineAlignment
            End Get
            Set(value As StringAlignment)
                _textLineAlignment = value
                TextAlign = ToContentAlignment(_textAlignment, _textLineAlignment)
            End Set
        End Property

        Friend Shared Function ToContentAlignment(horizontal As StringAlignment, vertical As StringAlignment) As ContentAlignment
            Dim row As Integer = If(vertical = StringAlignment.Near, 0, If(vertical = StringAlignment.Center, 1, 2))
            Dim column As Integer = If(horizontal = StringAlignment.Near, 0, If(horizontal = StringAlignment.Center, 1, 2))
            Dim table As ContentAlignment(,) = {
                {ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight},
                {ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight},
                {ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight}}
            Return table(row, column)
        End Function
    End Class

    ''' <summary>A button; its sub-items, where it has any, open as a menu under it.</summary>
    Public Class ButtonX
        Inherits Button

        Private _subItems As SubItemsCollection

        ''' <summary>
        ''' ColorTable and Style are only held here, so the button keeps the plain WinForms look,
        ''' whereas DotNetBar's ButtonX takes its colours from them.
        ''' </summary>
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle

        Private Shared ReadOnly _tips As New ToolTip()
        Private _tooltip As String = ""

        ''' <summary>The text shown when the pointer rests on the button.</summary>
        Public Property Tooltip As String
            Get
                Return _tooltip
            End Get
            Set(value As String)
                _tooltip = If(value, "")
                _tips.SetToolTip(Me, _tooltip)
            End Set
        End Property

        Public Sub New()
            TextImageRelation = TextImageRelation.ImageBeforeText
        End Sub

        ''' <summary>Items that open as a menu when the button is clicked.</summary>
        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                If _subItems Is Nothing Then _subItems = New SubItemsCollection(New ButtonItem())
                Return _subItems
            End Get
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If _subItems IsNot Nothing AndAlso _subItems.Count > 0 Then
                BaseItem.MakeMenu(_subItems).Show(Me, New Point(0, Height))
            End If
        End Sub
    End Class

    ''' <summary>A panel with a style; draws its text as the style aligns it.</summary>
    Public Class PanelEx
        Inherits Panel

        Private ReadOnly _style As New ItemStyle()

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Style As ItemStyle
            Get
                Return _style
            End Get
        End Property

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If String.IsNullOrEmpty(Text) Then Return
            Using format As New StringFormat() With {.Alignment = _style.Alignment, .LineAlignment = _style.LineAlignment}
                Dim color As Color = If(_style.ForeColor.Color.IsEmpty, ForeColor, _style.ForeColor.Color)
                Using brush As New SolidBrush(color)
                    e.Graphics.DrawString(Text, Font, brush, ClientRectangle, format)
                End Using
            End Using
        End Sub
    End Class

    ''' <summary>A button item that lets the user pick a colour (through the colour dialog).</summary>
    Public Class ColorPickerDropDown
        Inherits ButtonItem

        Private _selectedColor As Color

        Public Event SelectedColorChanged As EventHandler

        Public Property SelectedColor As Color
            Get
                Return _selectedColor
            End Get
            Set(value As Color)
                If _selectedColor = value Then Return
                _selectedColor = value
                RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' A click goes straight to the WinForms colour dialog here, whereas DotNetBar's picker
        ''' first drops down a grid of colours to choose from.
        ''' </summary>
        Protected Friend Overrides Sub OnViewClick()
            MyBase.OnViewClick()
            OnPopupOpening()
            Using dialog As New ColorDialog() With {.Color = _selectedColor}
                If dialog.ShowDialog() = DialogResult.OK Then SelectedColor = dialog.Color
            End Using
        End Sub
    End Class

End Namespace
