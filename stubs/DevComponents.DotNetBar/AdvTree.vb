' Stands in for the DotNetBar controls: the multi-column tree (AdvTree), built on the plain WinForms TreeView. A node
' shows its text and then the texts of its cells, one column each.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.AdvTree

    Public Enum eTreeAction
        Code
        Mouse
        Keyboard
        Expand
        Collapse
    End Enum

    Public Enum eNodeExpandVisibility
        [Auto]
        Visible
    End Enum

    ''' <summary>A column of a node: a text with an optional style.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class Cell
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Sub New(text As String, style As ElementStyle)
            Me.Text = text
            StyleNormal = style
        End Sub

        Public Sub New(text As String, styleName As String)
            Me.Text = text
            Me.StyleName = styleName
        End Sub

        Public Property Text As String = ""
        ''' <summary>
        ''' Both styles are only held here: OnDrawNode draws every cell in the tree's own font and
        ''' fore color, while DotNetBar's AdvTree applies a cell's style when it draws the cell.
        ''' </summary>
        Public Property StyleNormal As ElementStyle
        Public Property StyleName As String

        Friend Owner As Node
    End Class

    ''' <summary>The cells of a node; the tree is drawn anew when they change.</summary>
    Public Class CellCollection
        Inherits System.Collections.ObjectModel.Collection(Of Cell)

        Private ReadOnly _owner As Node

        Friend Sub New(owner As Node)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Cell)
            MyBase.InsertItem(index, item)
            item.Owner = _owner
            If _owner.TreeView IsNot Nothing Then _owner.TreeView.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If _owner.TreeView IsNot Nothing Then _owner.TreeView.Invalidate()
        End Sub
    End Class

    ''' <summary>A node of the tree: a text, cells, an image, child nodes.</summary>
    Public Class Node
        Inherits TreeNode

        Private ReadOnly _cells As CellCollection
        Private _expandVisibility As eNodeExpandVisibility

        ''' <summary>Stands in for children not yet loaded, so that the node can be expanded.</summary>
        Friend IsPlaceholder As Boolean

        Public Sub New()
            _cells = New CellCollection(Me)
        End Sub

        Public Sub New(text As String)
            MyBase.New(text)
            _cells = New CellCollection(Me)
        End Sub

        Public ReadOnly Property Cells As CellCollection
            Get
                Return _cells
            End Get
        End Property

        Public Property Enabled As Boolean = True
        ''' <summary>
        ''' The image is only held: this stub never draws it, while DotNetBar's AdvTree shows a
        ''' node's image beside its text.
        ''' </summary>
        Public Property Image As Image

        ''' <summary>Visible shows the node as expandable even before it has children.</summary>
        Public Property ExpandVisibility As eNodeExpandVisibility
            Get
                Return _expandVisibility
            End Get
            Set(value As eNodeExpandVisibility)
                _expandVisibility = value
                ' In this stub, Visible adds a hidden placeholder child node, so Nodes.Count reads
                ' 1 on a node that has no real children. The placeholder stays until the node is
                ' expanded or ExpandVisibility is set to something else. DotNetBar's AdvTree shows
                ' the expand button without adding any node.
                If value = eNodeExpandVisibility.Visible AndAlso Nodes.Count = 0 Then
                    Nodes.Add(New Node() With {.IsPlaceholder = True})
                ElseIf value <> eNodeExpandVisibility.Visible Then
                    RemovePlaceholders()
                End If
            End Set
        End Property

        Friend Sub RemovePlaceholders()
            For i As Integer = Nodes.Count - 1 To 0 Step -1
                Dim child As Node = TryCast(Nodes(i), Node)
                If child IsNot Nothing AndAlso child.IsPlaceholder Then Nodes.RemoveAt(i)
            Next
        End Sub

    End Class

    ''' <summary>A column header of the tree; its width places the cells of that column.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class ColumnHeader
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(text As String)
            Me.Text = text
        End Sub

        Public Property Text As String = ""
        Public Property Name As String = ""
        Public Property Width As New ColumnWidth()
    End Class

    ''' <summary>The width of a column header.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class ColumnWidth
        Public Property Absolute As Integer = 120
    End Class

    Public Class ColumnHeaderCollection
        Inherits System.Collections.ObjectModel.Collection(Of ColumnHeader)

    End Class

    Public Delegate Sub AdvTreeNodeEventHandler(sender As Object, e As AdvTreeNodeEventArgs)
    Public Delegate Sub AdvTreeNodeCancelEventHandler(sender As Object, e As AdvTreeNodeCancelEventArgs)
    Public Delegate Sub TreeNodeMouseEventHandler(sender As Object, e As TreeNodeMouseEventArgs)

    Public Class AdvTreeNodeEventArgs
        Inherits EventArgs

        Public Sub New(action As eTreeAction, node As Node)
            Me.Action = action
            Me.Node = node
        End Sub

        Public ReadOnly Property Action As eTreeAction
        Public ReadOnly Property Node As Node
    End Class

    Public Class AdvTreeNodeCancelEventArgs
        Inherits AdvTreeNodeEventArgs

        Public Sub New(action As eTreeAction, node As Node)
            MyBase.New(action, node)
        End Sub

        Public Property Cancel As Boolean
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits MouseEventArgs

        Public Sub New(node As Node, button As MouseButtons, clicks As Integer, delta As Integer, x As Integer, y As Integer)
            MyBase.New(button, clicks, x, y, delta)
            Me.Node = node
        End Sub

        Public ReadOnly Property Node As Node
    End Class

    ''' <summary>The selected nodes (one at a time here).</summary>
    Public Class SelectedNodesCollection

        Private ReadOnly _tree As AdvTree

        Friend Sub New(tree As AdvTree)
            _tree = tree
        End Sub

        Public Sub Clear()
            _tree.SelectedNode = Nothing
        End Sub
    End Class

    ''' <summary>The tree: nodes with cells in columns; raises the node events of the styled tree.</summary>
    Public Class AdvTree
        Inherits TreeView
        Implements ISupportInitialize

        Private ReadOnly _columns As New ColumnHeaderCollection()
        Private ReadOnly _selectedNodes As SelectedNodesCollection
        Private _action As eTreeAction = eTreeAction.Code

        Public Shadows Event AfterExpand As AdvTreeNodeEventHandler
        Public Shadows Event AfterCollapse As AdvTreeNodeEventHandler
        Public Shadows Event BeforeExpand As AdvTreeNodeCancelEventHandler
        Public Event AfterNodeSelect As AdvTreeNodeEventHandler
        Public Event NodeClick As TreeNodeMouseEventHandler

        Public Sub New()
            _selectedNodes = New SelectedNodesCollection(Me)
            DrawMode = TreeViewDrawMode.OwnerDrawText
            HideSelection = False
        End Sub

        Public ReadOnly Property Columns As ColumnHeaderCollection
            Get
                Return _columns
            End Get
        End Property

        Public Shadows Property SelectedNode As Node
            Get
                Return TryCast(MyBase.SelectedNode, Node)
            End Get
            Set(value As Node)
                MyBase.SelectedNode = value
            End Set
        End Property

        ''' <summary>Selects a node and says who did it (code, mouse, keyboard).</summary>
        Public Sub SelectNode(node As Node, action As eTreeAction)
            _action = action
            Try
                MyBase.SelectedNode = node
            Finally
                _action = eTreeAction.Code
            End Try
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Shared Function ToAction(action As TreeViewAction, fallback As eTreeAction) As eTreeAction
            Select Case action
                Case TreeViewAction.ByMouse : Return eTreeAction.Mouse
                Case TreeViewAction.ByKeyboard : Return eTreeAction.Keyboard
                Case TreeViewAction.Expand : Return eTreeAction.Expand
                Case TreeViewAction.Collapse : Return eTreeAction.Collapse
                Case Else : Return fallback
            End Select
        End Function

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs(ToAction(e.Action, _action), TryCast(e.Node, Node)))
        End Sub

        ''' <summary>Takes away the stand-in child first, so the handler sees a node whose children are not loaded.</summary>
        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            Dim node As Node = TryCast(e.Node, Node)
            Dim hadPlaceholder As Boolean = node IsNot Nothing AndAlso node.Nodes.OfType(Of Node)().Any(Function(n) n.IsPlaceholder)
            If hadPlaceholder Then node.RemovePlaceholders()
            MyBase.OnBeforeExpand(e)
            Dim args As New AdvTreeNodeCancelEventArgs(eTreeAction.Expand, node)
            RaiseEvent BeforeExpand(Me, args)
            If args.Cancel Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnAfterExpand(e As TreeViewEventArgs)
            MyBase.OnAfterExpand(e)
            RaiseEvent AfterExpand(Me, New AdvTreeNodeEventArgs(eTreeAction.Expand, TryCast(e.Node, Node)))
        End Sub

        Protected Overrides Sub OnAfterCollapse(e As TreeViewEventArgs)
            MyBase.OnAfterCollapse(e)
            RaiseEvent AfterCollapse(Me, New AdvTreeNodeEventArgs(eTreeAction.Collapse, TryCast(e.Node, Node)))
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            RaiseEvent NodeClick(Me, New TreeNodeMouseEventArgs(TryCast(e.Node, Node), e.Button, e.Clicks, e.Delta, e.X, e.Y))
        End Sub

        ''' <summary>Draws the node's text and then each cell's text in its column.</summary>
        Protected Overrides Sub OnDrawNode(e As DrawTreeNodeEventArgs)
            Dim node As Node = TryCast(e.Node, Node)
            If node Is Nothing OrElse node.Cells.Count = 0 Then
                e.DrawDefault = True
                MyBase.OnDrawNode(e)
                Return
            End If
            Dim selected As Boolean = (e.State And TreeNodeStates.Selected) <> 0
            Dim fore As Color = If(selected AndAlso Focused, SystemColors.HighlightText, ForeColor)
            Dim texts As New List(Of String)
            If node.Text <> "" Then texts.Add(node.Text)
            texts.AddRange(node.Cells.Select(Function(c) c.Text))
            Dim x As Integer = e.Bounds.X
            Dim width As Integer = TextRenderer.MeasureText(texts(0), Font).Width + 4
            If selected Then
                e.Graphics.FillRectangle(If(Focused, SystemBrushes.Highlight, SystemBrushes.Control), New Rectangle(x, e.Bounds.Y, width, e.Bounds.Height))
            End If
            For i As Integer = 0 To texts.Count - 1
                Dim columnWidth As Integer = If(i < _columns.Count, _columns(i).Width.Absolute, 120)
                If i = 0 Then columnWidth = Math.Max(columnWidth - e.Bounds.X, width)
                TextRenderer.DrawText(e.Graphics, texts(i), Font, New Rectangle(x, e.Bounds.Y, columnWidth, e.Bounds.Height),
                                      If(i = 0, fore, ForeColor), TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                x += columnWidth
            Next
            MyBase.OnDrawNode(e)
        End Sub
    End Class

End Namespace
