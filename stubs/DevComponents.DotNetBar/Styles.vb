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
        Office2007Silver
        Office2007Black
        Office2007VistaGlass
        Office2010Silver
        Office2010Blue
        Office2010Black
        Windows7Blue
        VisualStudio2010Blue
        VisualStudio2012Light
        VisualStudio2012Dark
        OfficeMobile2014
        Office2016
        Metro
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
        Rounded
    End Enum

    Public Enum eStyleBorderType
        None
        Solid
        Etched
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum

    <Flags>
    Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum

    Public Enum eWatermarkBehavior
        HideOnFocus
        HideNonEmpty
    End Enum

    Public Enum eShortcut
        None
        AltDown
        F1
    End Enum

    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eColorSchemePart
        None
        BarDockedBorder
    End Enum

    Public Enum eSplitterStyle
        Office2007
        Office2010
    End Enum

    Public Enum eTabStripStyle
        VS2005
        Office2007Document
    End Enum

    Public Enum eTabStripAlignment
        Top
    End Enum

    Public Enum eStyleBackgroundImage
        Center
    End Enum

    Public Enum eGradientType
        Linear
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
        Public Property BackColorGradientAngle As Integer
        Public Property BackColorGradientType As eGradientType
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property ForeColor As Color
        Public Property TextColor As Color
        Public Property Font As Font
        Public Property Border As eStyleBorderType
        Public Property BorderColor As Color
        Public Property BorderWidth As Integer
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftColor As Color
        Public Property BorderRightColor As Color
        Public Property BorderTopColor As Color
        Public Property BorderBottomColor As Color
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property TextAlignment As eStyleTextAlignment
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
        Public Property PaddingBottom As Integer
    End Class

    ''' <summary>A colour setting of an older style (".Color"), held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ColorEx
        Public Property Color As Color
    End Class

    ''' <summary>The style of a panel (PanelEx, TabControlPanel), held only.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ItemStyle
        Public Property [Class] As String = ""
        Public ReadOnly Property BackColor As New ColorEx()
        Public ReadOnly Property BackColor1 As New ColorEx()
        Public ReadOnly Property BackColor2 As New ColorEx()
        Public ReadOnly Property ForeColor As New ColorEx()
        Public ReadOnly Property TextColor As New ColorEx()
        Public ReadOnly Property BorderColor As New ColorEx()
        Public ReadOnly Property BorderLeftColor As New ColorEx()
        Public ReadOnly Property BorderRightColor As New ColorEx()
        Public ReadOnly Property BorderTopColor As New ColorEx()
        Public ReadOnly Property BorderBottomColor As New ColorEx()
        Public Property Alignment As StringAlignment
        Public Property LineAlignment As StringAlignment
        Public Property GradientAngle As Integer
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property BorderWidth As Integer
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property BorderBottomWidth As Integer
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property TextAlignment As eStyleTextAlignment
        Public Property WordWrap As Boolean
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
