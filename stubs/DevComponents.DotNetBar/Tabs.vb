' Stands in for the DotNetBar controls: the tab controls (SuperTabControl, TabControl, TabStrip) and their tabs and
' pages. The tabs are shown as buttons in a plain WinForms ToolStrip across the top; a click shows the tab's page.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ' ================= SuperTabControl =================

    ''' <summary>Tabs across the top, the chosen tab's page (a SuperTabControlPanel) under them.</summary>
    Public Class SuperTabControl
        Inherits ContainerControl
        Implements IItemHost, ISupportInitialize

        Private ReadOnly _tabs As SubItemsCollection
        Private ReadOnly _header As New ItemToolStrip() With {.Dock = DockStyle.None, .ImageScalingSize = New Size(16, 16)}
        Private _selectedIndex As Integer = -1
        Private _selected As SuperTabItem

        Public Sub New()
            _tabs = New SubItemsCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Controls.Add(_header)
        End Sub

        Public ReadOnly Property Tabs As SubItemsCollection
            Get
                Return _tabs
            End Get
        End Property

        ''' <summary>The chosen tab; Nothing while there is none.</summary>
        Public Property SelectedTab As SuperTabItem
            Get
                If _selected IsNot Nothing AndAlso _tabs.Contains(_selected) Then Return _selected
                If _selectedIndex >= 0 AndAlso _selectedIndex < _tabs.Count Then Return TryCast(_tabs(_selectedIndex), SuperTabItem)
                Return Nothing
            End Get
            Set(value As SuperTabItem)
                SelectTab(value)
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Dim tab As SuperTabItem = SelectedTab
                Return If(tab Is Nothing, _selectedIndex, _tabs.IndexOf(tab))
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < _tabs.Count Then
                    SelectTab(TryCast(_tabs(value), SuperTabItem))
                Else
                    _selectedIndex = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Choosing a tab here only records it, marks each tab's view and lays the pages out again.
        ''' No selection event is raised, whereas the SuperTabControl of DotNetBar raises
        ''' SelectedTabChanged when the chosen tab changes.
        ''' </summary>
        Friend Sub SelectTab(tab As SuperTabItem)
            Dim old As SuperTabItem = SelectedTab
            If tab Is old Then Return
            _selected = tab
            _selectedIndex = If(tab Is Nothing, -1, _tabs.IndexOf(tab))
            UpdateTabs()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshItems()
        End Sub

        Friend Sub RefreshItems() Implements IItemHost.RefreshItems
            _header.ShowItems(_tabs)
            UpdateTabs()
        End Sub

        Private Sub UpdateTabs()
            Dim tab As SuperTabItem = SelectedTab
            For Each item As SuperTabItem In _tabs.OfType(Of SuperTabItem)()
                item.IsSelectedState = (item Is tab)
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            Dim tab As SuperTabItem = SelectedTab
            TabPageLayout.Arrange(Me, _header, Controls.OfType(Of SuperTabControlPanel)(), If(tab Is Nothing, Nothing, tab.AttachedControl))
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(300, 200)
            End Get
        End Property
    End Class

    ''' <summary>A tab of a SuperTabControl; a click shows its page.</summary>
    Public Class SuperTabItem
        Inherits BaseItem

        Private _attachedControl As Control
        Private _image As Image
        Private _selected As Boolean

        Public Property Icon As Icon

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                UpdateView()
            End Set
        End Property

        Public Property AttachedControl As Control
            Get
                Return _attachedControl
            End Get
            Set(value As Control)
                _attachedControl = value
                Dim panel As SuperTabControlPanel = TryCast(value, SuperTabControlPanel)
                If panel IsNot Nothing AndAlso panel.TabItem Is Nothing Then panel.TabItem = Me
            End Set
        End Property

        Friend Property IsSelectedState As Boolean
            Get
                Return _selected
            End Get
            Set(value As Boolean)
                _selected = value
                UpdateView()
            End Set
        End Property

        Protected Friend Overrides Sub UpdateView()
            If Not HasView Then Return
            MyBase.UpdateView()
            Dim view As ToolStripMenuItem = CType(Me.View, ToolStripMenuItem)
            view.Checked = _selected
            view.Font = New Font(view.Font, If(_selected, FontStyle.Bold, FontStyle.Regular))
            view.Image = If(_image, If(Icon Is Nothing, Nothing, Icon.ToBitmap()))
        End Sub

        Protected Friend Overrides Sub OnViewClick()
            Dim control As SuperTabControl = TryCast(Host, SuperTabControl)
            If control IsNot Nothing Then control.SelectTab(Me)
            MyBase.OnViewClick()
        End Sub
    End Class

    ''' <summary>The page of a SuperTabItem.</summary>
    Public Class SuperTabControlPanel
        Inherits Panel

        Public Property TabItem As SuperTabItem
    End Class

    ' ================= TabControl, TabStrip =================

    ''' <summary>The tabs of a TabControl or TabStrip.</summary>
    Public Class TabsCollection
        Inherits System.Collections.ObjectModel.Collection(Of TabItem)

        Private ReadOnly _owner As TabStrip

        Friend Sub New(owner As TabStrip)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As TabItem)
            MyBase.InsertItem(index, item)
            item.Strip = _owner
            _owner.RefreshTabs()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As TabItem)
            MyBase.SetItem(index, item)
            item.Strip = _owner
            _owner.RefreshTabs()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _owner.RefreshTabs()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner.RefreshTabs()
        End Sub
    End Class

    ''' <summary>A tab of a TabControl or TabStrip; a click makes it the chosen one.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class TabItem
        Inherits Component

        Private _text As String = ""
        Private _visible As Boolean = True
        Private _attachedControl As Control
        Friend Strip As TabStrip
        Friend ReadOnly View As New ToolStripMenuItem()

        Public Event Click As EventHandler

        Public Sub New()
            AddHandler View.Click, Sub(sender, e)
                                       If Strip IsNot Nothing Then Strip.SelectTab(Me)
                                       RaiseEvent Click(Me, e)
                                   End Sub
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public Property Name As String = ""

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                View.Text = _text
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                View.Available = value
            End Set
        End Property

        Public Property AttachedControl As Control
            Get
                Return _attachedControl
            End Get
            Set(value As Control)
                _attachedControl = value
                Dim panel As TabControlPanel = TryCast(value, TabControlPanel)
                If panel IsNot Nothing AndAlso panel.TabItem Is Nothing Then panel.TabItem = Me
                If Strip IsNot Nothing Then Strip.OnTabsChanged()
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

    ''' <summary>A row of tabs; one of them is the chosen one.</summary>
    Public Class TabStrip
        Inherits Control

        Private ReadOnly _tabs As TabsCollection
        Friend ReadOnly Header As New ItemToolStrip() With {.ImageScalingSize = New Size(16, 16)}
        Private _selected As TabItem
        Private _selectedIndexWanted As Integer = -1

        Public Sub New()
            _tabs = New TabsCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Header.Dock = DockStyle.Fill
            Controls.Add(Header)
        End Sub

        Public ReadOnly Property Tabs As TabsCollection
            Get
                Return _tabs
            End Get
        End Property

        Public Property Style As eTabStripStyle

        Public Property SelectedTab As TabItem
            Get
                If _selected IsNot Nothing AndAlso _tabs.Contains(_selected) Then Return _selected
                If _selectedIndexWanted >= 0 AndAlso _selectedIndexWanted < _tabs.Count Then Return _tabs(_selectedIndexWanted)
                Return _tabs.FirstOrDefault(Function(t) t.Visible)
            End Get
            Set(value As TabItem)
                SelectTab(value)
            End Set
        End Property

        ''' <summary>
        ''' A new choice only marks the tabs and, in a TabControl, shows the tab's page. No event is
        ''' raised, unlike DotNetBar's TabStrip and TabControl, which raise SelectedTabChanged.
        ''' </summary>
        Friend Sub SelectTab(tab As TabItem)
            Dim old As TabItem = SelectedTab
            If tab Is old AndAlso _selected IsNot Nothing Then Return
            _selected = tab
            _selectedIndexWanted = -1
            OnTabsChanged()
        End Sub

        Friend Sub RefreshTabs()
            Header.SuspendLayout()
            Header.Items.Clear()
            For Each tab As TabItem In _tabs
                Header.Items.Add(tab.View)
            Next
            Header.ResumeLayout(True)
            OnTabsChanged()
        End Sub

        ''' <summary>Marks the chosen tab; a TabControl shows its page.</summary>
        Friend Overridable Sub OnTabsChanged()
            Dim current As TabItem = SelectedTab
            For Each tab As TabItem In _tabs
                tab.View.Checked = (tab Is current)
                tab.View.Font = New Font(tab.View.Font, If(tab Is current, FontStyle.Bold, FontStyle.Regular))
            Next
        End Sub
    End Class

    ''' <summary>Tabs across the top, the chosen tab's page (a TabControlPanel) under them.</summary>
    Public Class TabControl
        Inherits TabStrip
        Implements ISupportInitialize

        Public Sub New()
            Header.Dock = DockStyle.None
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            RefreshTabs()
        End Sub

        Friend Overrides Sub OnTabsChanged()
            MyBase.OnTabsChanged()
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            Dim tab As TabItem = SelectedTab
            TabPageLayout.Arrange(Me, Header, Controls.OfType(Of TabControlPanel)(), If(tab Is Nothing, Nothing, tab.AttachedControl))
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(300, 200)
            End Get
        End Property
    End Class

    ''' <summary>The page of a TabItem.</summary>
    Public Class TabControlPanel
        Inherits Panel

        Private ReadOnly _style As New ItemStyle()

        Public Property TabItem As TabItem

        Public ReadOnly Property Style As ItemStyle
            Get
                Return _style
            End Get
        End Property

    End Class

End Namespace
