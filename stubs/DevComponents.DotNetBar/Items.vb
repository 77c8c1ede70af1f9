' Stands in for the DotNetBar controls: the items (buttons, labels, containers ...) that bars, ribbons and menus show.
' Each item is shown through a plain WinForms ToolStrip item, so that a click on it raises the item's own events.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>A control that shows a row of items and must show them anew when they change.</summary>
    Friend Interface IItemHost
        Sub RefreshItems()
    End Interface

    ''' <summary>The items of a bar, a menu or a container item; tells its owner when they change.</summary>
    Public Class SubItemsCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseItem)

        Private ReadOnly _ownerItem As BaseItem
        Private ReadOnly _ownerHost As IItemHost
        Private _updating As Boolean

        Friend Sub New(owner As BaseItem)
            _ownerItem = owner
        End Sub

        Friend Sub New(host As IItemHost)
            _ownerHost = host
        End Sub

        Public Sub AddRange(items As BaseItem())
            _updating = True
            Try
                For Each item As BaseItem In items
                    Add(item)
                Next
            Finally
                _updating = False
            End Try
            OnChanged()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseItem)
            MyBase.InsertItem(index, item)
            Attach(item)
            OnChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As BaseItem)
            Detach(Me(index))
            MyBase.SetItem(index, item)
            Attach(item)
            OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Detach(Me(index))
            MyBase.RemoveItem(index)
            OnChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each item As BaseItem In Me
                Detach(item)
            Next
            MyBase.ClearItems()
            OnChanged()
        End Sub

        Private Sub Attach(item As BaseItem)
            If item Is Nothing Then Return
            item.ParentItem = _ownerItem
            item.Host = _ownerHost
        End Sub

        Private Sub Detach(item As BaseItem)
            If item Is Nothing Then Return
            If item.ParentItem Is _ownerItem Then item.ParentItem = Nothing
            If item.Host Is _ownerHost Then item.Host = Nothing
        End Sub

        Private Sub OnChanged()
            If _updating Then Return
            If _ownerItem IsNot Nothing Then _ownerItem.OnSubItemsChanged()
            If _ownerHost IsNot Nothing Then _ownerHost.RefreshItems()
        End Sub
    End Class

    ''' <summary>The common ground of all items: text, image, state, sub-items and the Click event.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public Class BaseItem
        Inherits Component

        Private _name As String = ""
        Private _text As String = ""
        Private _tooltip As String = ""
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        Private _beginGroup As Boolean
        Private _view As ToolStripItem
        Private _subItems As SubItemsCollection

        Friend ParentItem As BaseItem
        Friend Host As IItemHost

        Public Event Click As EventHandler
        Public Event MouseUp As MouseEventHandler

        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = If(value, "")
                If _view IsNot Nothing Then _view.Name = _name
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                UpdateView()
            End Set
        End Property

        Public Property Tooltip As String
            Get
                Return _tooltip
            End Get
            Set(value As String)
                _tooltip = If(value, "")
                UpdateView()
            End Set
        End Property

        Public Property Tag As Object

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If _enabled = value Then Return
                _enabled = value
                UpdateView()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If IsContainer Then NotifyOwner() Else UpdateView()
            End Set
        End Property

        ''' <summary>A separator stands before the item.</summary>
        Public Property BeginGroup As Boolean
            Get
                Return _beginGroup
            End Get
            Set(value As Boolean)
                If _beginGroup = value Then Return
                _beginGroup = value
                NotifyOwner()
            End Set
        End Property

        Public ReadOnly Property SubItems As SubItemsCollection
            Get
                If _subItems Is Nothing Then _subItems = New SubItemsCollection(Me)
                Return _subItems
            End Get
        End Property

        ''' <summary>Raises the Click event as a click of the user does.</summary>
        Public Sub PerformClick()
            OnClick(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        ''' <summary>Shows the item anew.</summary>
        Public Sub Refresh()
            UpdateView()
        End Sub

        Public Overrides Function ToString() As String
            Return _text
        End Function

        ' ---- how the item is shown ----

        ''' <summary>An item whose sub-items are shown in its place (a container), not as a drop-down.</summary>
        Friend Overridable ReadOnly Property IsContainer As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>The ToolStrip item that shows this item; made on first use.</summary>
        Friend ReadOnly Property View As ToolStripItem
            Get
                If _view Is Nothing Then
                    _view = CreateView()
                    _view.Name = _name
                    AddHandler _view.Click, AddressOf View_Click
                    AddHandler _view.MouseUp, Sub(sender, e) RaiseEvent MouseUp(Me, e)
                    _view.DoubleClickEnabled = True
                    AddHandler _view.DoubleClick, Sub(sender, e) If TypeOf ParentItem Is ItemContainer Then DirectCast(ParentItem, ItemContainer).OnDoubleClick(e)
                    UpdateView()
                End If
                Return _view
            End Get
        End Property

        Friend ReadOnly Property HasView As Boolean
            Get
                Return _view IsNot Nothing
            End Get
        End Property

        Protected Friend Overridable Function CreateView() As ToolStripItem
            Return New ToolStripMenuItem()
        End Function

        ''' <summary>Copies the item's state to its view.</summary>
        Protected Friend Overridable Sub UpdateView()
            If _view Is Nothing Then Return
            _view.Text = _text
            _view.ToolTipText = _tooltip
            _view.Enabled = _enabled
            _view.Available = _visible
            Dim dropDown As ToolStripDropDownItem = TryCast(_view, ToolStripDropDownItem)
            If dropDown IsNot Nothing AndAlso Not IsContainer Then
                dropDown.DropDownItems.Clear()
                If _subItems IsNot Nothing Then FillViews(dropDown.DropDownItems, _subItems)
            End If
        End Sub

        Protected Friend Overridable Sub OnViewClick()
            OnClick(EventArgs.Empty)
        End Sub

        Private Sub View_Click(sender As Object, e As EventArgs)
            OnViewClick()
        End Sub

        Friend Overridable Sub OnSubItemsChanged()
            If IsContainer Then NotifyOwner() Else UpdateView()
        End Sub

        ''' <summary>Asks whatever shows this item to show its row anew.</summary>
        Friend Sub NotifyOwner()
            If ParentItem IsNot Nothing Then
                ParentItem.OnSubItemsChanged()
            ElseIf Host IsNot Nothing Then
                Host.RefreshItems()
            End If
        End Sub

        ''' <summary>Puts the views of the items into a ToolStrip's collection; containers give their sub-items.</summary>
        Friend Shared Sub FillViews(target As ToolStripItemCollection, items As IEnumerable(Of BaseItem))
            For Each item As BaseItem In items
                If item Is Nothing Then Continue For
                If item.BeginGroup AndAlso target.Count > 0 Then target.Add(New ToolStripSeparator())
                If item.IsContainer Then
                    If item.Visible Then FillViews(target, item.SubItems)
                Else
                    target.Add(item.View)
                    item.UpdateView()
                End If
            Next
        End Sub

        ''' <summary>A context menu made of the given items.</summary>
        Friend Shared Function MakeMenu(items As IEnumerable(Of BaseItem)) As ContextMenuStrip
            Dim menu As New ContextMenuStrip()
            FillViews(menu.Items, items)
            Return menu
        End Function
    End Class

    ''' <summary>A button: text and image, can be checked, and opens its sub-items as a drop-down.</summary>
    Public Class ButtonItem
        Inherits BaseItem

        Private _image As Image
        Private _checked As Boolean
        Private _imagePosition As eImagePosition = eImagePosition.Left
        Private _fontBold As Boolean
        Private _fontSize As Single
        Private _fontSet As Boolean

        Public Event CheckedChanged As EventHandler
        Public Event PopupOpen As PopupOpenEventHandler
        Public Event PopupShowing As EventHandler

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                UpdateView()
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                UpdateView()
                OnCheckedChanged(EventArgs.Empty)
            End Set
        End Property

        Protected Overridable Sub OnCheckedChanged(e As EventArgs)
            RaiseEvent CheckedChanged(Me, e)
        End Sub

        ''' <summary>Tells that the button's pop-up (its sub-items, or a picker's dialog) is about to show.</summary>
        Protected Sub OnPopupOpening()
            RaiseEvent PopupShowing(Me, EventArgs.Empty)
            RaiseEvent PopupOpen(Me, New PopupOpenEventArgs())
        End Sub

        Protected Friend Overrides Function CreateView() As ToolStripItem
            Dim view As New ToolStripMenuItem()
            view.ImageScaling = ToolStripItemImageScaling.None
            AddHandler view.DropDownOpening, Sub(sender, e) OnPopupOpening()
            Return view
        End Function

        Protected Friend Overrides Sub UpdateView()
            If Not HasView Then Return
            MyBase.UpdateView()
            Dim view As ToolStripMenuItem = TryCast(Me.View, ToolStripMenuItem)
            If view Is Nothing Then Return
            view.Checked = _checked
            view.Image = _image
            Select Case _imagePosition
                Case eImagePosition.Top : view.TextImageRelation = TextImageRelation.ImageAboveText
                Case eImagePosition.Bottom : view.TextImageRelation = TextImageRelation.TextAboveImage
                Case eImagePosition.Right : view.TextImageRelation = TextImageRelation.TextBeforeImage
                Case Else : view.TextImageRelation = TextImageRelation.ImageBeforeText
            End Select
            ' A checked button (a chosen tab too) shows in bold; the font is set once the view stands in its strip.
            If view.Owner IsNot Nothing AndAlso (_fontBold OrElse _checked OrElse _fontSize > 0 OrElse _fontSet) Then
                view.Font = New Font(view.Font.FontFamily, If(_fontSize > 0, _fontSize, view.Font.Size), If(_fontBold OrElse _checked, FontStyle.Bold, FontStyle.Regular))
                _fontSet = True
            End If
        End Sub
    End Class

    ''' <summary>A text that can't be clicked.</summary>
    Public Class LabelItem
        Inherits BaseItem

        Private _image As Image

        Public Sub New()
        End Sub

        Public Sub New(name As String, text As String)
            Me.Name = name
            Me.Text = text
        End Sub

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                UpdateView()
            End Set
        End Property

        Public Property ForeColor As Color
        ''' <summary>
        ''' Height is only held and never reaches the view, unlike DotNetBar's LabelItem, where it
        ''' sets the item's height.
        ''' </summary>
        Public Property Height As Integer

        Protected Friend Overrides Function CreateView() As ToolStripItem
            Return New ToolStripLabel()
        End Function

        Protected Friend Overrides Sub UpdateView()
            If Not HasView Then Return
            MyBase.UpdateView()
            View.Image = _image
            If ForeColor <> Color.Empty Then View.ForeColor = ForeColor
        End Sub
    End Class

    ''' <summary>Groups items; shown as its items in its place.</summary>
    Public Class ItemContainer
        Inherits BaseItem

        ''' <summary>Raised when one of the container's items is double-clicked.</summary>
        Public Event DoubleClick As EventHandler

        Friend Sub OnDoubleClick(e As EventArgs)
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Friend Overrides ReadOnly Property IsContainer As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>A gallery of buttons; shown as its items in its place.</summary>
    Public Class GalleryContainer
        Inherits ItemContainer
    End Class

    ''' <summary>A slider among items.</summary>
    Public Class SliderItem
        Inherits BaseItem

        Private ReadOnly _trackBar As New TrackBar() With {.AutoSize = False, .Height = 24, .TickStyle = TickStyle.None}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            AddHandler _trackBar.ValueChanged, Sub(sender, e) RaiseEvent ValueChanged(Me, e)
        End Sub

        Public Property Value As Integer
            Get
                Return _trackBar.Value
            End Get
            Set(value As Integer)
                _trackBar.Value = Math.Max(_trackBar.Minimum, Math.Min(_trackBar.Maximum, value))
            End Set
        End Property

        Public Property Minimum As Integer
            Get
                Return _trackBar.Minimum
            End Get
            Set(value As Integer)
                _trackBar.Minimum = value
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _trackBar.Maximum
            End Get
            Set(value As Integer)
                _trackBar.Maximum = value
            End Set
        End Property

        Protected Friend Overrides Function CreateView() As ToolStripItem
            Return New ToolStripControlHost(_trackBar)
        End Function

        ''' <summary>
        ''' Text is used here only as the tooltip, whereas DotNetBar's SliderItem shows it as a
        ''' label beside the slider.
        ''' </summary>
        Protected Friend Overrides Sub UpdateView()
            If Not HasView Then Return
            View.ToolTipText = If(Tooltip <> "", Tooltip, Text)
            View.Enabled = Enabled
            View.Available = Visible
        End Sub
    End Class

    ''' <summary>The drop-down at the end of a quick access toolbar (the user's own customising isn't kept).</summary>
    Public Class QatCustomizeItem
        Inherits BaseItem

        ''' <summary>The item this customize entry stands for.</summary>
        Public Property LinkedItem As BaseItem

        Protected Friend Overrides Function CreateView() As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    ''' <summary>The application button of a ribbon: a button whose sub-items are the application menu.</summary>
    Public Class Office2007StartButton
        Inherits ButtonItem
    End Class

End Namespace
