' Stands in for the DotNetBar controls: the diagram tree (TreeGX), built on the plain WinForms TreeView.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.Tree

    Public Enum eTreeSelectionStyle
        HighlightCells
        FullRowSelect
    End Enum

    ''' <summary>How a node or the tree looks; held only.</summary>
    Public Class ElementStyle
        Inherits Component

        Private ReadOnly _backgroundStyle As New DevComponents.DotNetBar.ElementStyle()

        Public ReadOnly Property BackgroundStyle As DevComponents.DotNetBar.ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public Property Name As String = ""
        Public Property [Class] As String = ""
        Public Property Alignment As StringAlignment
        Public Property BackColor As Color
        Public Property BackColor1 As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property TextColor As Color
        Public Property Font As Font
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
    End Class

    ''' <summary>The lines between nodes; the colour is the tree's line colour.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class NodeConnector
        Inherits Component

        Friend Tree As TreeGX
        Private _lineColor As Color = SystemColors.ControlText

        Public Property LineWidth As Integer = 1

        Public Property LineColor As Color
            Get
                Return _lineColor
            End Get
            Set(value As Color)
                _lineColor = value
                If Tree IsNot Nothing Then Tree.LineColor = value
            End Set
        End Property
    End Class

    ''' <summary>A node of the diagram tree.</summary>
    Public Class Node
        Inherits TreeNode

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            MyBase.New(text)
        End Sub

        Public Property Image As Image
        Public Property ImageAlignment As eImageAlignment
        Public Property NodeSize As Size
        Public Property Style As ElementStyle

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property
    End Class

    ''' <summary>The diagram tree: nodes shown as a plain tree.</summary>
    Public Class TreeGX
        Inherits TreeView
        Implements ISupportInitialize

        Private ReadOnly _backgroundStyle As New ElementStyle()
        Private ReadOnly _styles As New List(Of ElementStyle)
        Private _nodesConnector As New NodeConnector()

        Public Sub New()
            _nodesConnector.Tree = Me
        End Sub

        Public ReadOnly Property BackgroundStyle As ElementStyle
            Get
                Return _backgroundStyle
            End Get
        End Property

        Public ReadOnly Property Styles As List(Of ElementStyle)
            Get
                Return _styles
            End Get
        End Property

        Public Property NodeSpacing As Integer
        ''' <summary>
        ''' Zoom, NodeSpacing and DragDropEnabled are only stored in this stub and nothing here
        ''' reads them. In DotNetBar's TreeGX they change the scale of the diagram, the space
        ''' between nodes and whether nodes can be dragged.
        ''' </summary>
        Public Property Zoom As Single = 1
        Public Property DragDropEnabled As Boolean

        Public Property Images As ImageList
            Get
                Return ImageList
            End Get
            Set(value As ImageList)
                ImageList = value
            End Set
        End Property

        Public Property ConnectNodesWithLines As Boolean
            Get
                Return ShowLines
            End Get
            Set(value As Boolean)
                ShowLines = value
            End Set
        End Property

        Public Property SelectionStyle As eTreeSelectionStyle
            Get
                Return If(FullRowSelect, eTreeSelectionStyle.FullRowSelect, eTreeSelectionStyle.HighlightCells)
            End Get
            Set(value As eTreeSelectionStyle)
                FullRowSelect = (value = eTreeSelectionStyle.FullRowSelect)
            End Set
        End Property

        Public Property NodesConnector As NodeConnector
            Get
                Return _nodesConnector
            End Get
            Set(value As NodeConnector)
                _nodesConnector = If(value, New NodeConnector())
                _nodesConnector.Tree = Me
                LineColor = _nodesConnector.LineColor
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
