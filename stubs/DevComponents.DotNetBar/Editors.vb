' Stands in for the DotNetBar controls: the editors (combo items, date input, input buttons), each a plain WinForms
' control or a holder of what the code sets.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.Editors

    ''' <summary>An entry of a ComboBoxEx: a text (what the box shows) and an optional image.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ComboItem
        Inherits Component

        Public Property Text As String = ""
        Public Property Image As Image
        Public Property Visible As Boolean = True

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Public Enum eDateTimePickerFormat
        [Long]
        [Short]
    End Enum

    ''' <summary>The settings of a small button that an input control can show at its right (held only).</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class InputButtonSettings
        Public Property Visible As Boolean
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property Tooltip As String = ""
        Public Property Shortcut As eShortcut
        Public Property Symbol As String = ""
        Public Property Anchor As AnchorStyles
    End Class

End Namespace

Namespace DevComponents.Editors.DateTimeAdv

    ''' <summary>A date and time input: a date picker with the settings of the styled one.</summary>
    Public Class DateTimeInput
        Inherits DateTimePicker

        Private _format As eDateTimePickerFormat = eDateTimePickerFormat.Short

        Public Shadows Property Format As eDateTimePickerFormat
            Get
                Return _format
            End Get
            Set(value As eDateTimePickerFormat)
                _format = value
                MyBase.Format = If(value = eDateTimePickerFormat.Long, DateTimePickerFormat.Long, DateTimePickerFormat.Short)
            End Set
        End Property
    End Class

End Namespace
