' The suite's own control library (jnWindowsControlsLibrary): its button and label, built on the DotNetBar button and label.
Imports System.Drawing.Text

Namespace jnWindowsControlsLibrary

    ''' <summary>The special colour schemes a button may carry beside its button colour.</summary>
    Public Enum SpecialButtonColors
        None = 0
        Special_2 = 2
    End Enum

    ''' <summary>
    ''' A button with a colour scheme (set under any of the names the forms use for it), a tool tip, an outline and
    ''' anti-aliased text.
    ''' </summary>
    Public Class jnButtonControl
        Inherits DevComponents.DotNetBar.ButtonX

        Private Shared ReadOnly tips As New ToolTip()
        Private tipText As String = ""
        Private antiAliasText As Boolean
        Private outline As Drawing.Color = Drawing.Color.Empty
        Private outlineDark As Drawing.Color = Drawing.Color.Empty
        Private showOutline As Boolean = True

        ''' <summary>The colour scheme (the button's ColorTable).</summary>
        Public Property ButtonColor As DevComponents.DotNetBar.eButtonColor
            Get
                Return ColorTable
            End Get
            Set(value As DevComponents.DotNetBar.eButtonColor)
                ColorTable = value
            End Set
        End Property

        ''' <summary>The colour scheme, under its older name.</summary>
        Public Property Color As DevComponents.DotNetBar.eButtonColor
            Get
                Return ColorTable
            End Get
            Set(value As DevComponents.DotNetBar.eButtonColor)
                ColorTable = value
            End Set
        End Property

        ''' <summary>The colour scheme, under its older name.</summary>
        Public Property colorButton As DevComponents.DotNetBar.eButtonColor
            Get
                Return ColorTable
            End Get
            Set(value As DevComponents.DotNetBar.eButtonColor)
                ColorTable = value
            End Set
        End Property

        ''' <summary>The colour scheme, under its older name.</summary>
        Public Property ColorMask As DevComponents.DotNetBar.eButtonColor
            Get
                Return ColorTable
            End Get
            Set(value As DevComponents.DotNetBar.eButtonColor)
                ColorTable = value
            End Set
        End Property

        ''' <summary>The style, under its older name.</summary>
        Public Property styleAPI As DevComponents.DotNetBar.eDotNetBarStyle
            Get
                Return Style
            End Get
            Set(value As DevComponents.DotNetBar.eDotNetBarStyle)
                Style = value
            End Set
        End Property

        Public Property SpecialColor As SpecialButtonColors
        Public Shadows Property SubItemsExpandWidth As Integer = 14

        ''' <summary>The colour of the text.</summary>
        Public Property TextColor As Drawing.Color
            Get
                Return ForeColor
            End Get
            Set(value As Drawing.Color)
                ForeColor = value
            End Set
        End Property

        ''' <summary>The text shown when the mouse rests on the button.</summary>
        Public Shadows Property Tooltip As String
            Get
                Return tipText
            End Get
            Set(value As String)
                tipText = If(value, "")
                tips.SetToolTip(Me, tipText)
            End Set
        End Property

        ''' <summary>The button's picture.</summary>
        Public Property cjnSVGImage As Image
            Get
                Return Image
            End Get
            Set(value As Image)
                Image = value
            End Set
        End Property

        ''' <summary>Draws the text anti-aliased.</summary>
        Public Property AntiAlias As Boolean
            Get
                Return antiAliasText
            End Get
            Set(value As Boolean)
                antiAliasText = value
                UseCompatibleTextRendering = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The outer line of the outline drawn round the button (none while empty or transparent).</summary>
        Public Property OutlineColor As Drawing.Color
            Get
                Return outline
            End Get
            Set(value As Drawing.Color)
                outline = value
                Invalidate()
            End Set
        End Property

        ''' <summary>The inner line of the outline.</summary>
        Public Property OutlineColorDark As Drawing.Color
            Get
                Return outlineDark
            End Get
            Set(value As Drawing.Color)
                outlineDark = value
                Invalidate()
            End Set
        End Property

        Public Property ShowOutlineColor As Boolean
            Get
                Return showOutline
            End Get
            Set(value As Boolean)
                showOutline = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If antiAliasText Then e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
            MyBase.OnPaint(e)
            If Not showOutline Then Return
            DrawOutlineLine(e.Graphics, outline, 0)
            DrawOutlineLine(e.Graphics, outlineDark, 1)
        End Sub

        Private Sub DrawOutlineLine(graphics As Graphics, lineColor As Drawing.Color, inset As Integer)
            If lineColor.IsEmpty OrElse lineColor.A = 0 Then Return
            Using pen As New Pen(lineColor)
                graphics.DrawRectangle(pen, inset, inset, Width - 1 - 2 * inset, Height - 1 - 2 * inset)
            End Using
        End Sub
    End Class

    ''' <summary>A label that can be see-through, and that closes its dialog with a result when clicked.</summary>
    Public Class jnLabelControl
        Inherits DevComponents.DotNetBar.LabelX

        Private seeThroughBackground As Boolean

        Public Property SubItemsExpandWidth As Integer = 14

        ''' <summary>The result the label's dialog closes with when the label is clicked (None: it stays open).</summary>
        Public Property DialogResult As DialogResult = DialogResult.None

        ''' <summary>Shows what lies behind the label.</summary>
        Public Property SeeThrough As Boolean
            Get
                Return seeThroughBackground
            End Get
            Set(value As Boolean)
                seeThroughBackground = value
                If value Then BackColor = Drawing.Color.Transparent
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim owner As Form = FindForm()
            If DialogResult <> DialogResult.None AndAlso owner IsNot Nothing Then owner.DialogResult = DialogResult
        End Sub
    End Class

End Namespace
