' Stands in for the DotNetBar controls: the input controls (text boxes, check boxes, combo boxes, sliders, progress
' bars ...), each a plain WinForms control that shows and holds what the code sets.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.Editors

Namespace DevComponents.DotNetBar.Controls

    ''' <summary>A text box with a border style, a watermark and input buttons (held only).</summary>
    Public Class TextBoxX
        Inherits TextBox

        Private ReadOnly _border As New ElementStyle()
        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _buttonCustom As New InputButtonSettings()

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

        Public ReadOnly Property ButtonCustom As InputButtonSettings
            Get
                Return _buttonCustom
            End Get
        End Property

        Public Property AllowEmptyState As Boolean = True
        Public Property FocusHighlightEnabled As Boolean
        Public Property FocusHighlightColor As Color
        Public Property PreventEnterBeep As Boolean
        Public Property WatermarkBehavior As eWatermarkBehavior
        Public Property WatermarkText As String = ""
    End Class

    ''' <summary>A masked text box.</summary>
    Public Class MaskedTextBoxAdv
        Inherits MaskedTextBox

        Public Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A check box; CheckValue is "Y" while it is checked and "N" while it isn't.</summary>
    Public Class CheckBoxX
        Inherits CheckBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property Style As eDotNetBarStyle
        Public Property CheckVisible As Boolean = True

        Public Property CheckValue As Object
            Get
                Return If(Checked, "Y", "N")
            End Get
            Set(value As Object)
                Checked = Object.Equals(value, "Y") OrElse (TypeOf value Is Boolean AndAlso CBool(value))
            End Set
        End Property
    End Class

    ''' <summary>An on/off switch, shown as a toggle button that reads ON or OFF.</summary>
    Public Class SwitchButton
        Inherits CheckBox

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public Event ValueChanged As EventHandler

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
            Text = "OFF"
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

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            Text = If(Checked, "ON", "OFF")
            MyBase.OnCheckedChanged(e)
            RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class

    ''' <summary>A combo box whose items may be ComboItems (text and image); draws them itself when owner-drawn.</summary>
    Public Class ComboBoxEx
        Inherits ComboBox

        Public Property Style As eDotNetBarStyle
        Public Property WatermarkText As String = ""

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
    End Class

    ''' <summary>A progress bar with a background style.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar

        ''' <summary>Whether the bar shows its Text; only holds its value.</summary>
        Public Property TextVisible As Boolean

        Private ReadOnly _backgroundStyle As New ElementStyle()

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Shadows Property Style As eDotNetBarStyle
    End Class

    ''' <summary>A slider with a value between a minimum and a maximum.</summary>
    Public Class Slider
        Inherits TrackBar

        Public Sub New()
            AutoSize = False
            TickStyle = TickStyle.None
        End Sub
    End Class

    ''' <summary>A group box with a style.</summary>
    Public Class GroupPanel
        Inherits GroupBox

        Private ReadOnly _style As New ElementStyle()

        Public ReadOnly Property Style As ElementStyle
            Get
                Return _style
            End Get
        End Property

    End Class

    ''' <summary>A list view.</summary>
    Public Class ListViewEx
        Inherits ListView
    End Class

End Namespace
