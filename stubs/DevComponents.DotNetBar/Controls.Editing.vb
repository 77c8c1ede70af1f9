' Stands in for the DotNetBar controls: the input controls (text boxes, check boxes, combo boxes, sliders, progress
' bars ...), each a plain WinForms control that shows and holds what the code sets.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.Editors

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A text box with a border style, a watermark and an optional button.</summary>
    Public Class TextBoxX
        Inherits TextBox

        Private ReadOnly _border As New ElementStyle()
        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _buttonCustom As New InputButtonSettings()
        Private ReadOnly _buttonCustom2 As New InputButtonSettings()
        Private ReadOnly _buttonClear As New InputButtonSettings()
        Private ReadOnly _buttons As New Dictionary(Of InputButtonSettings, Button)
        Private _watermarkText As String = ""

        Public Event ButtonCustomClick As EventHandler
        Public Event ButtonCustom2Click As EventHandler

        Public Sub New()
            _buttonCustom.Changed = Sub() UpdateButton(_buttonCustom, Sub() RaiseEvent ButtonCustomClick(Me, EventArgs.Empty))
            _buttonCustom2.Changed = Sub() UpdateButton(_buttonCustom2, Sub() RaiseEvent ButtonCustom2Click(Me, EventArgs.Empty))
            _buttonClear.Changed = Sub() UpdateButton(_buttonClear, Sub() Clear())
        End Sub

        Public ReadOnly Property Border As ElementStyle
            Get
                Return _border
            End Get
        End Property

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        ''' <summary>A button at the right that raises ButtonCustomClick.</summary>
        Public ReadOnly Property ButtonCustom As InputButtonSettings
            Get
                Return _buttonCustom
            End Get
        End Property

        ''' <summary>A second button at the right that raises ButtonCustom2Click.</summary>
        Public ReadOnly Property ButtonCustom2 As InputButtonSettings
            Get
                Return _buttonCustom2
            End Get
        End Property

        ''' <summary>A button at the right that empties the box.</summary>
        Public ReadOnly Property ButtonClear As InputButtonSettings
            Get
                Return _buttonClear
            End Get
        End Property

        Public Property AllowEmptyState As Boolean = True
        Public Property WatermarkImageAlignment As ContentAlignment

        Public Property FocusHighlightEnabled As Boolean
        Public Property FocusHighlightColor As Color
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkBehavior As eWatermarkBehavior
        Public Property WatermarkColor As Color
        Public Property WatermarkFont As Font

        ''' <summary>The hint shown while the box is empty (as its tooltip here).</summary>
        Public Property WatermarkText As String
            Get
                Return _watermarkText
            End Get
            Set(value As String)
                _watermarkText = If(value, "")
            End Set
        End Property

        ''' <summary>Shows (or hides) the small button of one setting inside the box, at its right.</summary>
        Private Sub UpdateButton(settings As InputButtonSettings, onClick As Action)
            Dim button As Button = Nothing
            If Not _buttons.TryGetValue(settings, button) Then
                If Not settings.Visible Then Return
                button = New Button() With {.Dock = DockStyle.Right, .Width = 22, .Cursor = Cursors.Default, .FlatStyle = FlatStyle.Flat}
                AddHandler button.Click, Sub(sender, e) onClick()
                _buttons(settings) = button
                Controls.Add(button)
            End If
            button.Visible = settings.Visible
            button.Text = If(settings.Image IsNot Nothing, "", If(settings.Text <> "", settings.Text, If(settings Is _buttonClear, "x", "...")))
            button.Image = settings.Image
            If settings.Text.Length > 3 Then button.Width = TextRenderer.MeasureText(settings.Text, Font).Width + 10
        End Sub
    End Class

    ''' <summary>A rich text box with a background style.</summary>
    Public Class RichTextBoxEx
        Inherits RichTextBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property
    End Class

    ''' <summary>A masked text box with a background style.</summary>
    Public Class MaskedTextBoxAdv
        Inherits MaskedTextBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property WatermarkText As String
        Public Property Style As eDotNetBarStyle
    End Class

    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum

    ''' <summary>A check box; as a radio button it unchecks its radio siblings when checked.</summary>
    Public Class CheckBoxX
        Inherits CheckBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property Style As eDotNetBarStyle
        Public Property CheckBoxStyle As eCheckBoxStyle
        Public Property CheckVisible As Boolean = True
        Public Property CheckValueChecked As Object = "Y"
        Public Property CheckValueUnchecked As Object = "N"

        ''' <summary>The value for the check state: CheckValueChecked or CheckValueUnchecked.</summary>
        Public Property CheckValue As Object
            Get
                Return If(Checked, CheckValueChecked, CheckValueUnchecked)
            End Get
            Set(value As Object)
                Checked = Object.Equals(value, CheckValueChecked) OrElse (TypeOf value Is Boolean AndAlso CBool(value))
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If CheckBoxStyle = eCheckBoxStyle.RadioButton AndAlso Checked Then
                MyBase.OnClick(e)
                Checked = True
                Return
            End If
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If Checked AndAlso CheckBoxStyle = eCheckBoxStyle.RadioButton AndAlso Parent IsNot Nothing Then
                For Each sibling As CheckBoxX In Parent.Controls.OfType(Of CheckBoxX)()
                    If sibling IsNot Me AndAlso sibling.CheckBoxStyle = eCheckBoxStyle.RadioButton Then sibling.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

    ''' <summary>An on/off switch, shown as a toggle button.</summary>
    Public Class SwitchButton
        Inherits CheckBox

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private _onText As String = "ON"
        Private _offText As String = "OFF"

        Public Event ValueChanged As EventHandler

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
            MyBase.Text = _offText
        End Sub

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property Style As eDotNetBarStyle
        Public Property SwitchBorderColor As Color

        Public Property Value As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property OnText As String
            Get
                Return _onText
            End Get
            Set(value As String)
                _onText = value
                MyBase.Text = If(Checked, _onText, _offText)
            End Set
        End Property

        Public Property OffText As String
            Get
                Return _offText
            End Get
            Set(value As String)
                _offText = value
                MyBase.Text = If(Checked, _onText, _offText)
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.Text = If(Checked, _onText, _offText)
            MyBase.OnCheckedChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class

    ''' <summary>A combo box whose items may be ComboItems (text and image); draws them itself when owner-drawn.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Private ReadOnly _border As New ElementStyle()

        Public ReadOnly Property Border As ElementStyle
            Get
                Return _border
            End Get
        End Property

        Public Property Style As eDotNetBarStyle
        Public Property WatermarkText As String = ""
        Public Property FocusHighlightEnabled As Boolean
        Public Property DisabledBackColor As Color
        Public Property DisabledForeColor As Color

        ''' <summary>Read-only: the user can't change the selection.</summary>
        Public Property [ReadOnly] As Boolean

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                e.DrawBackground()
                Dim item As Object = Items(e.Index)
                Dim bounds As Rectangle = e.Bounds
                Dim comboItem As DevComponents.Editors.ComboItem = TryCast(item, DevComponents.Editors.ComboItem)
                If comboItem IsNot Nothing AndAlso comboItem.Image IsNot Nothing Then
                    Dim size As Integer = Math.Min(bounds.Height, comboItem.Image.Height)
                    e.Graphics.DrawImage(comboItem.Image, bounds.Left + 1, bounds.Top + (bounds.Height - size) \ 2, size, size)
                    bounds = New Rectangle(bounds.Left + size + 3, bounds.Top, Math.Max(0, bounds.Width - size - 3), bounds.Height)
                End If
                TextRenderer.DrawText(e.Graphics, GetItemText(item), If(e.Font, Font), bounds, e.ForeColor,
                                      TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                e.DrawFocusRectangle()
            End If
            MyBase.OnDrawItem(e)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If [ReadOnly] Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    ''' <summary>A combo box that drops down a tree; here a plain combo box with its input buttons held.</summary>
    Public Class ComboTree
        Inherits ComboBox

        Private ReadOnly _buttonCustom As New InputButtonSettings()
        Private ReadOnly _buttonCustom2 As New InputButtonSettings()

        Public ReadOnly Property ButtonCustom As InputButtonSettings
            Get
                Return _buttonCustom
            End Get
        End Property

        Public ReadOnly Property ButtonCustom2 As InputButtonSettings
            Get
                Return _buttonCustom2
            End Get
        End Property

        Public Property AutoScroll As Boolean
    End Class

    ''' <summary>A picture box (the reflection is not drawn).</summary>
    Public Class ReflectionImage
        Inherits PictureBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public Sub New()
            SizeMode = PictureBoxSizeMode.Zoom
        End Sub

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property ReflectionEnabled As Boolean = True
    End Class

    Public Enum eProgressItemType
        Standard
        Marquee
    End Enum

    ''' <summary>A progress bar that can show a text over itself.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _label As New Label() With {.Dock = DockStyle.Fill, .BackColor = Color.Transparent, .TextAlign = ContentAlignment.MiddleCenter, .Visible = False}
        Private _textVisible As Boolean

        Public Sub New()
            Controls.Add(_label)
        End Sub

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property ColorTable As eProgressBarItemColor
        Public Property Style As eDotNetBarStyle

        Public Property ProgressType As eProgressItemType
            Get
                Return If(MyBase.Style = ProgressBarStyle.Marquee, eProgressItemType.Marquee, eProgressItemType.Standard)
            End Get
            Set(value As eProgressItemType)
                MyBase.Style = If(value = eProgressItemType.Marquee, ProgressBarStyle.Marquee, ProgressBarStyle.Blocks)
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                _textVisible = value
                _label.Visible = value
            End Set
        End Property

        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always)>
        Public Overrides Property Text As String
            Get
                Return _label.Text
            End Get
            Set(value As String)
                _label.Text = value
            End Set
        End Property
    End Class

    Public Enum eProgressBarItemColor
        Normal
        Paused
        [Error]
    End Enum

    ''' <summary>A slider with a value between a minimum and a maximum.</summary>
    Public Class Slider
        Inherits TrackBar

        Public Sub New()
            AutoSize = False
            TickStyle = TickStyle.None
        End Sub

        Public Property LabelVisible As Boolean
        Public Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A group box with a style.</summary>
    Public Class GroupPanel
        Inherits GroupBox

        Private ReadOnly _style As New ElementStyle()
        Private ReadOnly _styleMouseOver As New ElementStyle()
        Private ReadOnly _styleMouseDown As New ElementStyle()

        Public ReadOnly Property Style As ElementStyle
            Get
                Return _style
            End Get
        End Property

        Public ReadOnly Property StyleMouseOver As ElementStyle
            Get
                Return _styleMouseOver
            End Get
        End Property

        Public ReadOnly Property StyleMouseDown As ElementStyle
            Get
                Return _styleMouseDown
            End Get
        End Property

        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DrawTitleBox As Boolean
        Public Property IsShadowEnabled As Boolean
    End Class

    ''' <summary>A list view.</summary>
    Public Class ListViewEx
        Inherits ListView

        Private ReadOnly _border As New ElementStyle()

        Public ReadOnly Property Border As ElementStyle
            Get
                Return _border
            End Get
        End Property
    End Class

End Namespace
