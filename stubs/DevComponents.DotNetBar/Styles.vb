' Stands in for the DotNetBar controls: the colour schemes, styles and their settings. They only hold their value;
' the plain WinForms controls draw in their own way.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    Public Enum eDotNetBarStyle
        OfficeXP
        Office2003
        VS2005
        Office2007
        Office2010
        StyleManagerControlled
    End Enum

    Public Enum eStyle
        Office2007Blue
    End Enum

    Public Enum eButtonColor
        Flat
        Orange
        OrangeWithBackground
        Office2007WithBackground
        Office2010
        Magenta
        MagentaWithBackground
        BlueWithBackground
        VS2010
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum

    Public Enum eWatermarkBehavior
        HideOnFocus
        HideNonEmpty
    End Enum

    Public Enum eShortcut
        None
    End Enum

    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eTabStripStyle
        VS2005
    End Enum

    Public Enum eDockSite
        None
        Bottom
    End Enum

    Public Enum eImageAlignment
        Near
    End Enum

    ''' <summary>How a control or item looks: colours, border, corners, text alignment. Held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ElementStyle
        Inherits Component

        Public Property [Class] As String = ""
        Public Property Name As String = ""
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property ForeColor As Color
        Public Property Font As Font
        Public Property BorderColor As Color
        Public Property BorderLeftColor As Color
        Public Property BorderRightColor As Color
        Public Property BorderTopColor As Color
        Public Property BorderBottomColor As Color
        Public Property CornerType As eCornerType
        Public Property TextAlignment As eStyleTextAlignment
    End Class

    ''' <summary>A colour setting of an older style (".Color"), held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ColorEx
        Public Property Color As Color
    End Class

    ''' <summary>The style of a panel (PanelEx, TabControlPanel), held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ItemStyle
        Public ReadOnly Property BackColor1 As New ColorEx()
        Public ReadOnly Property BackColor2 As New ColorEx()
        Public ReadOnly Property ForeColor As New ColorEx()
        Public Property Alignment As StringAlignment
        Public Property LineAlignment As StringAlignment
    End Class

    ''' <summary>Holds the colour style that the application chose for all its forms.</summary>
    Public Class StyleManager
        Inherits Component

        Private Shared _style As eStyle = eStyle.Office2007Blue

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ManagerStyle As eStyle
            Get
                Return _style
            End Get
            Set(value As eStyle)
                _style = value
            End Set
        End Property

        Public Property ManagerColorTint As Color
    End Class

End Namespace
