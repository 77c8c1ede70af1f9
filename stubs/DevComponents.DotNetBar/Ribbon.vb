' Stands in for the DotNetBar controls: the ribbon. Its tabs and buttons are shown in a plain WinForms ToolStrip across
' the top; a click on a tab shows that tab's panel (with its ribbon bars) under it.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>Places a header at the top of a control and the chosen page under it; the other pages are hidden.</summary>
    Friend Module TabPageLayout
        Friend Sub Arrange(owner As Control, header As Control, pages As IEnumerable(Of Control), selected As Control)
            Dim headerHeight As Integer = 0
            If header IsNot Nothing AndAlso header.Visible Then
                headerHeight = header.GetPreferredSize(New Size(owner.ClientSize.Width, 0)).Height
                header.SetBounds(0, 0, owner.ClientSize.Width, headerHeight)
            End If
            Dim area As New Rectangle(0, headerHeight, owner.ClientSize.Width, Math.Max(0, owner.ClientSize.Height - headerHeight))
            For Each page As Control In pages
                If page Is Nothing OrElse page Is header Then Continue For
                page.Bounds = area
                page.Visible = (page Is selected)
            Next
        End Sub
    End Module

    ''' <summary>The ribbon: tabs (and other items) across the top, the chosen tab's panel under them.</summary>
    Public Class RibbonControl
        Inherits ContainerControl
        Implements IItemHost

        Private ReadOnly _items As SubItemsCollection
        Private ReadOnly _quickToolbarItems As SubItemsCollection
        Private ReadOnly _header As New ItemToolStrip() With {.Dock = DockStyle.None, .ImageScalingSize = New Size(16, 16)}
        Private _selected As RibbonTabItem

        Public Sub New()
            _items = New SubItemsCollection(Me)
            _quickToolbarItems = New SubItemsCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            Controls.Add(_header)
        End Sub

        Public ReadOnly Property Items As SubItemsCollection
            Get
                Return _items
            End Get
        End Property

        Public Property Style As eDotNetBarStyle

        Friend Sub RefreshItems() Implements IItemHost.RefreshItems
            Dim all As New List(Of BaseItem)(_quickToolbarItems)
            all.AddRange(_items)
            _header.ShowItems(all)
            Dim tab As RibbonTabItem = CurrentTab()
            If tab IsNot Nothing Then OnTabChecked(tab) Else PerformLayout()
        End Sub

        Private Function CurrentTab() As RibbonTabItem
            If _selected IsNot Nothing AndAlso _items.Contains(_selected) Then Return _selected
            Dim tabs As List(Of RibbonTabItem) = _items.OfType(Of RibbonTabItem)().ToList()
            _selected = If(tabs.FirstOrDefault(Function(t) t.Checked), tabs.FirstOrDefault(Function(t) t.Visible))
            Return _selected
        End Function

        ''' <summary>A tab was checked: it becomes the chosen one and the others are unchecked.</summary>
        Friend Sub OnTabChecked(tab As RibbonTabItem)
            _selected = tab
            For Each other As RibbonTabItem In _items.OfType(Of RibbonTabItem)()
                If other IsNot tab Then other.Checked = False
            Next
            PerformLayout()
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            Dim tab As RibbonTabItem = CurrentTab()
            Dim pages As IEnumerable(Of Control) = Controls.OfType(Of RibbonPanel)()
            TabPageLayout.Arrange(Me, _header, pages, If(tab Is Nothing, Nothing, tab.Panel))
        End Sub

        Protected Overrides ReadOnly Property DefaultSize As Size
            Get
                Return New Size(600, 150)
            End Get
        End Property
    End Class

    ''' <summary>A tab of the ribbon; a click shows its panel.</summary>
    Public Class RibbonTabItem
        Inherits ButtonItem

        Private _panel As RibbonPanel

        Public Property Panel As RibbonPanel
            Get
                Return _panel
            End Get
            Set(value As RibbonPanel)
                _panel = value
                If value IsNot Nothing Then value.RibbonTabItem = Me
                Dim ribbon As RibbonControl = TryCast(Host, RibbonControl)
                If ribbon IsNot Nothing Then ribbon.PerformLayout()
            End Set
        End Property

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            Dim ribbon As RibbonControl = TryCast(Host, RibbonControl)
            If Checked AndAlso ribbon IsNot Nothing Then ribbon.OnTabChecked(Me)
            MyBase.OnCheckedChanged(e)
        End Sub

        Protected Friend Overrides Sub OnViewClick()
            Checked = True
            MyBase.OnViewClick()
        End Sub

    End Class

    ''' <summary>The page of a ribbon tab; holds its ribbon bars.</summary>
    Public Class RibbonPanel
        Inherits Panel

        Private ReadOnly _style As New ElementStyle()

        Public ReadOnly Property Style As ElementStyle
            Get
                Return _style
            End Get
        End Property

        Public Property RibbonTabItem As RibbonTabItem
    End Class

End Namespace
