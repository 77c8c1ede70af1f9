' Stands in for the DotNetBar controls: the styled forms, message boxes, toasts and tooltips, made of plain WinForms.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>A form in the office style; here a plain form.</summary>
    Public Class Office2007Form
        Inherits Form

        Public Property EnableGlass As Boolean
        Public ReadOnly Property LookAndFeel As New FormLookAndFeel
        Public Property CaptionFont As Font
        Public Property TitleText As String
        Public Property Style As eDotNetBarStyle
        Public Property BorderColor As Color
        Public Property CloseButtonVisible As Boolean = True
        Public Property CloseXNormalRender As Boolean
        Public Property DockEnabled As Boolean
        Public Property DockSite As eDockSite
        Public Property EnableCustomization As Boolean
    End Class

    ''' <summary>A form that holds a ribbon; here a plain form.</summary>
    Public Class Office2007RibbonForm
        Inherits Office2007Form
    End Class

    ''' <summary>A message box; shows the plain WinForms one.</summary>
    Public NotInheritable Class MessageBoxEx

        Private Sub New()
        End Sub

        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
    End Class

    Public Enum eToastGlowColor
        None
        Red
    End Enum

    ''' <summary>A short message shown over the middle of a control for three seconds; red where asked.</summary>
    ''' <summary>A form's colour tint; only holds its value.</summary>
    Public Class FormLookAndFeel
        Public Property ColorTintValue As Color
    End Class

    Public NotInheritable Class ToastNotification

        Private Sub New()
        End Sub

        Public Shared Sub Show(parent As Control, message As String, glowColor As eToastGlowColor)
            If parent Is Nothing Then Return
            Dim toast As New Label() With {
                .Text = message, .AutoSize = True, .Padding = New Padding(12), .BorderStyle = BorderStyle.FixedSingle,
                .ForeColor = Color.White, .BackColor = If(glowColor = eToastGlowColor.Red, Color.DarkRed, Color.FromArgb(64, 64, 64))}
            parent.Controls.Add(toast)
            toast.Location = New Point(Math.Max(0, (parent.ClientSize.Width - toast.PreferredWidth) \ 2),
                                       Math.Max(0, (parent.ClientSize.Height - toast.PreferredHeight) \ 2))
            toast.BringToFront()
            Dim timer As New Timer() With {.Interval = 3000}
            AddHandler timer.Tick, Sub(sender, e)
                                       timer.Stop()
                                       timer.Dispose()
                                       parent.Controls.Remove(toast)
                                       toast.Dispose()
                                   End Sub
            timer.Start()
        End Sub
    End Class

    ''' <summary>Rich tooltips for controls; shown as plain tooltips (header, a blank line, body).</summary>
    Public Class SuperTooltip
        Inherits Component

        Private ReadOnly _toolTip As New ToolTip()

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _toolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
