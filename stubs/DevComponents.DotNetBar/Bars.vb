' Stands in for the DotNetBar controls: bars (tool bars, status bars, ribbon bars) and the docking parts around them.
' A bar shows its items as a plain WinForms ToolStrip; clicking an item raises that item's events.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>The ToolStrip inside a bar.</summary>
    Friend Class ItemToolStrip
        Inherits ToolStrip

        Public Sub New()
            MyBase.New()
            GripStyle = ToolStripGripStyle.Hidden
            Dock = DockStyle.Fill
            CanOverflow = True
            ImageScalingSize = New Size(32, 32)
        End Sub

        ''' <summary>Shows the given items, in their order.</summary>
        Friend Sub ShowItems(items As IEnumerable(Of BaseItem))
            SuspendLayout()
            Me.Items.Clear()
            BaseItem.FillViews(Me.Items, items)
            ResumeLayout(True)
        End Sub
    End Class

    ''' <summary>A tool bar or status bar: a row of items. Dock-container items show their controls as tabs.</summary>
    Public Class Bar
        Inherits Control
        Implements IItemHost, ISupportInitialize

        Private ReadOnly _items As SubItemsCollection
        Friend ReadOnly Strip As New ItemToolStrip()
        Private _selectedDockTab As Integer

        Public Sub New()
            _items = New SubItemsCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Controls.Add(Strip)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property Style As eDotNetBarStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshItems()
        End Sub

        Friend Sub RefreshItems() Implements IItemHost.RefreshItems
            Strip.ShowItems(_items)
            PerformLayout()
        End Sub

        Private ReadOnly Property DockItems As List(Of DockContainerItem)
            Get
                Return _items.OfType(Of DockContainerItem)().ToList()
            End Get
        End Property

        ''' <summary>With dock-container items the tabs go to the bottom and the chosen item's control fills the rest.</summary>
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            Dim dockItems As List(Of DockContainerItem) = Me.DockItems
            If dockItems.Count = 0 Then
                Strip.Dock = DockStyle.Fill
                MyBase.OnLayout(e)
                Return
            End If
            Strip.Dock = DockStyle.Bottom
            MyBase.OnLayout(e)
            Dim area As New Rectangle(0, 0, ClientSize.Width, Math.Max(0, ClientSize.Height - Strip.Height))
            For i As Integer = 0 To dockItems.Count - 1
                Dim item As DockContainerItem = dockItems(i)
                item.Checked = (i = _selectedDockTab)
                If item.Control IsNot Nothing Then
                    item.Control.Bounds = area
                    item.Control.Visible = (i = _selectedDockTab)
                End If
            Next
        End Sub

        Friend Sub SelectDockItem(item As DockContainerItem)
            Dim index As Integer = DockItems.IndexOf(item)
            If index < 0 Then Return
            _selectedDockTab = index
            PerformLayout()
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(200, 25)
            End Get
        End Property
    End Class

    ''' <summary>A group of items on a ribbon tab, stacked in columns as a ribbon group, with its title under them.</summary>
    Public Class RibbonBar
        Inherits Control
        Implements IItemHost

        Private ReadOnly _items As SubItemsCollection
        Friend ReadOnly Strip As New ItemToolStrip()
        Private ReadOnly _title As New Label() With {.Dock = DockStyle.Bottom, .Height = 16, .TextAlign = ContentAlignment.MiddleCenter, .AutoEllipsis = True}

        Public Sub New()
            _items = New SubItemsCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Strip.BackColor = Color.Transparent
            Strip.LayoutStyle = ToolStripLayoutStyle.Flow
            CType(Strip.LayoutSettings, FlowLayoutSettings).FlowDirection = FlowDirection.TopDown
            Controls.Add(Strip)
            Controls.Add(_title)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property Style As eDotNetBarStyle

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                _title.Text = value
            End Set
        End Property

        ''' <summary>Shows the items; a bar docked at a side grows to show them all.</summary>
        Friend Sub RefreshItems() Implements IItemHost.RefreshItems
            Strip.ShowItems(_items)
            If Dock = DockStyle.Left OrElse Dock = DockStyle.Right OrElse Dock = DockStyle.None Then
                Dim wanted As Integer = Strip.GetPreferredSize(New Size(0, Strip.Height)).Width + 4
                If wanted > Width Then Width = wanted
            End If
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(100, 90)
            End Get
        End Property
    End Class

    ''' <summary>A docking area at a side of a form; holds the bars docked there.</summary>
    Public Class DockSite
        Inherits Panel

    End Class

    ''' <summary>A tab of a docking bar whose page is a control.</summary>
    Public Class DockContainerItem
        Inherits ButtonItem

        Private _control As Control

        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                _control = value
                NotifyOwner()
            End Set
        End Property

        Protected Friend Overrides Sub OnViewClick()
            Dim bar As Bar = TryCast(Host, Bar)
            If bar IsNot Nothing Then bar.SelectDockItem(Me)
            MyBase.OnViewClick()
        End Sub
    End Class

    ''' <summary>The page of a dock-container item.</summary>
    Public Class PanelDockContainer
        Inherits Panel

        Private ReadOnly _style As New ItemStyle()
        Public ReadOnly Property Style As ItemStyle
            Get
                Return _style
            End Get
        End Property
    End Class

    ''' <summary>Looks after the bars of a form (docking, layouts); here it only holds its settings.</summary>
    Public Class DotNetBarManager
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Style As eDotNetBarStyle

    End Class

    Public Delegate Sub PopupOpenEventHandler(sender As Object, e As PopupOpenEventArgs)

    Public Class PopupOpenEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

End Namespace
