' The suite's own control library, its later set (jnWindowsControlsLibrary46): controls built on the WinForms controls.
Imports System.Drawing.Text

Namespace jnWindowsControlsLibrary46

    ''' <summary>Where a jnLabel places its content.</summary>
    Public Enum jnLabelAlignment
        TopLeft
        TopCenter
        TopRight
        MiddleLeft
        MiddleCenter
        MiddleRight
        BottomLeft
        BottomCenter
        BottomRight
    End Enum

    Public Module jnControlFunctions

        ''' <summary>Sets the text of a window and has it and every control in it draw anti-aliased text.</summary>
        Public Sub SetTextAndAntiAliasingMode(target As Control, text As String)
            target.Text = text
            SetAntiAliasing(target)
        End Sub

        Private Sub SetAntiAliasing(parent As Control)
            Dim button As jnWindowsControlsLibrary.jnButtonControl = TryCast(parent, jnWindowsControlsLibrary.jnButtonControl)
            If button IsNot Nothing Then
                button.AntiAlias = True
            Else
                Dim textual As ButtonBase = TryCast(parent, ButtonBase)
                If textual IsNot Nothing Then textual.UseCompatibleTextRendering = True
                Dim label As Label = TryCast(parent, Label)
                If label IsNot Nothing Then label.UseCompatibleTextRendering = True
            End If
            For Each child As Control In parent.Controls
                SetAntiAliasing(child)
            Next
        End Sub

    End Module

    Namespace jnWindowsControlsLibrary46

        ''' <summary>The button of the suite's library, with its anchors under their own name.</summary>
        Public Class jnButton
            Inherits jnWindowsControlsLibrary.jnButtonControl

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' The label of the suite's library. Its Content is its text; with EasyCopy, or when not ReadOnlyMode, the content
        ''' shows in its text box (_txtbox) to be selected and copied or edited, and with ConfidentialTextMode it is masked
        ''' there. Border_Thickness draws a border; the extra margins pad the top and bottom.
        ''' </summary>
        Public Class jnLabel
            Inherits jnWindowsControlsLibrary.jnLabelControl

            Public ReadOnly _txtbox As New System.Windows.Forms.TextBox With {.BorderStyle = BorderStyle.None, .ReadOnly = True, .Visible = False}
            Private alignment As jnLabelAlignment = jnLabelAlignment.MiddleLeft
            Private borderThickness As Integer
            Private readOnlyContent As Boolean = True
            Private copyable As Boolean
            Private confidential As Boolean

            Public Sub New()
                Controls.Add(_txtbox)
                AddHandler _txtbox.TextChanged, Sub() If _txtbox.Visible AndAlso Text <> _txtbox.Text Then Text = _txtbox.Text
            End Sub

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property

            Public Property Content As String
                Get
                    Return Text
                End Get
                Set(value As String)
                    Text = value
                End Set
            End Property

            Public Property ContentAlignment As jnLabelAlignment
                Get
                    Return alignment
                End Get
                Set(value As jnLabelAlignment)
                    alignment = value
                    TextAlign = CType([Enum].Parse(GetType(Drawing.ContentAlignment), value.ToString()), Drawing.ContentAlignment)
                    Dim name As String = value.ToString()
                    _txtbox.TextAlign = If(name.EndsWith("Left"), HorizontalAlignment.Left, If(name.EndsWith("Center"), HorizontalAlignment.Center, HorizontalAlignment.Right))
                End Set
            End Property

            Public Property ReadOnlyMode As Boolean
                Get
                    Return readOnlyContent
                End Get
                Set(value As Boolean)
                    readOnlyContent = value
                    _txtbox.ReadOnly = value
                    ShowTextBox()
                End Set
            End Property

            Public Property EasyCopy As Boolean
                Get
                    Return copyable
                End Get
                Set(value As Boolean)
                    copyable = value
                    ShowTextBox()
                End Set
            End Property

            Public Property ConfidentialTextMode As Boolean
                Get
                    Return confidential
                End Get
                Set(value As Boolean)
                    confidential = value
                    _txtbox.UseSystemPasswordChar = value
                    ShowTextBox()
                End Set
            End Property

            Public Property Border_Thickness As Integer
                Get
                    Return borderThickness
                End Get
                Set(value As Integer)
                    borderThickness = Math.Max(0, value)
                    PerformLayout()
                    Invalidate()
                End Set
            End Property

            Public Property ExtraTopMargin As Integer
                Get
                    Return Padding.Top
                End Get
                Set(value As Integer)
                    Padding = New Padding(Padding.Left, value, Padding.Right, Padding.Bottom)
                End Set
            End Property

            Public Property ExtraBottomMargin As Integer
                Get
                    Return Padding.Bottom
                End Get
                Set(value As Integer)
                    Padding = New Padding(Padding.Left, Padding.Top, Padding.Right, value)
                End Set
            End Property

            Protected Overrides Sub OnTextChanged(e As EventArgs)
                MyBase.OnTextChanged(e)
                If _txtbox.Text <> Text Then _txtbox.Text = Text
            End Sub

            Protected Overrides Sub OnLayout(e As LayoutEventArgs)
                MyBase.OnLayout(e)
                ' The text box lies across the label, centred in its height, inside the border.
                _txtbox.SetBounds(borderThickness + Padding.Left, (Height - _txtbox.Height) \ 2,
                                  Math.Max(0, Width - 2 * borderThickness - Padding.Horizontal), _txtbox.Height)
            End Sub

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                ' While the text box shows the content, the label draws only its border.
                If Not _txtbox.Visible Then MyBase.OnPaint(e)
                If borderThickness = 0 Then Return
                Using pen As New Pen(SystemColors.ControlDark, borderThickness) With {.Alignment = Drawing2D.PenAlignment.Inset}
                    e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
                End Using
            End Sub

            Private Sub ShowTextBox()
                _txtbox.Visible = copyable OrElse confidential OrElse Not readOnlyContent
                _txtbox.BackColor = BackColor
                Invalidate()
            End Sub
        End Class

        Public Class jnCheckBox
            Inherits System.Windows.Forms.CheckBox

            Public Property ButtonColor As DevComponents.DotNetBar.eButtonColor
            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        Public Class jnRadioButton
            Inherits System.Windows.Forms.RadioButton

            Public Property ButtonColor As DevComponents.DotNetBar.eButtonColor
            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        ''' <summary>A text box; SelectedValue holds the value bound to it.</summary>
        Public Class jnTextBox
            Inherits System.Windows.Forms.TextBox

            Public Property SelectedValue As Object

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        ''' <summary>A masked text box; SelectedValue holds the value bound to it.</summary>
        Public Class jnMaskedTextBox
            Inherits System.Windows.Forms.MaskedTextBox

            Public Property SelectedValue As Object
        End Class

        Public Class jnComboBox
            Inherits System.Windows.Forms.ComboBox

            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        Public Class jnCheckBoxList
            Inherits System.Windows.Forms.CheckedListBox

            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        ''' <summary>A date picker; SelectedValue holds the value bound to it.</summary>
        Public Class jnDateTimePicker
            Inherits System.Windows.Forms.DateTimePicker

            Public Property SelectedValue As Object

            Public Property AnchorStyles As System.Windows.Forms.AnchorStyles
                Get
                    Return Anchor
                End Get
                Set(value As System.Windows.Forms.AnchorStyles)
                    Anchor = value
                End Set
            End Property
        End Class

        Public Class jnGroupBox
            Inherits System.Windows.Forms.GroupBox

            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
        End Class

        Public Class jnPanel
            Inherits System.Windows.Forms.Panel
        End Class

        Public Class jnTabPage
            Inherits System.Windows.Forms.TabPage
        End Class

        ''' <summary>A tab control whose selected tab can be drawn in its own colour.</summary>
        Public Class jnTabControl
            Inherits System.Windows.Forms.TabControl

            Private selectedColor As Drawing.Color = Drawing.Color.Empty

            Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
            Public Property OLVOptions As Boolean

            Public ReadOnly Property Tabs As System.Windows.Forms.TabControl.TabPageCollection
                Get
                    Return TabPages
                End Get
            End Property

            Public Property SelectedTabIndex As Integer
                Get
                    Return SelectedIndex
                End Get
                Set(value As Integer)
                    SelectedIndex = value
                End Set
            End Property

            Public Property SelectedTabColor As Drawing.Color
                Get
                    Return selectedColor
                End Get
                Set(value As Drawing.Color)
                    selectedColor = value
                    DrawMode = If(value.IsEmpty, TabDrawMode.Normal, TabDrawMode.OwnerDrawFixed)
                    Invalidate()
                End Set
            End Property

            Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
                MyBase.OnDrawItem(e)
                Dim page As System.Windows.Forms.TabPage = TabPages(e.Index)
                Using back As New SolidBrush(If(e.Index = SelectedIndex, selectedColor, SystemColors.Control))
                    e.Graphics.FillRectangle(back, e.Bounds)
                End Using
                TextRenderer.DrawText(e.Graphics, page.Text, Font, e.Bounds, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Sub
        End Class

        ''' <summary>A list view whose drawing can be frozen while many items change; items show their tool tips.</summary>
        Public Class jnListView
            Inherits System.Windows.Forms.ListView

            Public Sub New()
                ShowItemToolTips = True
            End Sub

            Public Sub Freeze()
                BeginUpdate()
            End Sub

            Public Sub Unfreeze()
                EndUpdate()
            End Sub
        End Class

        Public Class jnContextMenu
            Inherits System.Windows.Forms.ContextMenuStrip
        End Class

        Public Class jnMenuItem
            Inherits System.Windows.Forms.ToolStripMenuItem
        End Class

    End Namespace

End Namespace
