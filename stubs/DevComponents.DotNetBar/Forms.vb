' Stands in for the DotNetBar controls: the styled forms, message boxes, toasts and tooltips, made of plain WinForms.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar

    ''' <summary>A form in the office style; here a plain form.</summary>
    Public Class Office2007Form
        Inherits Form

        Public Property EnableGlass As Boolean
        Public Property EnableCustomStyle As Boolean
        Public Property CaptionFont As Font
        Public Property TitleText As String
    End Class

    ''' <summary>A form that holds a ribbon; here a plain form.</summary>
    Public Class Office2007RibbonForm
        Inherits Office2007Form
    End Class

    ''' <summary>A form that holds a ribbon; here a plain form.</summary>
    Public Class RibbonForm
        Inherits Office2007Form
    End Class

    ''' <summary>A message box; shows the plain WinForms one.</summary>
    Public NotInheritable Class MessageBoxEx

        Private Sub New()
        End Sub

        Public Shared Property EnableGlass As Boolean
        Public Shared Property UseSystemLocalizedString As Boolean

        Public Shared Function Show(text As String) As DialogResult
            Return MessageBox.Show(text)
        End Function

        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return MessageBox.Show(text, caption)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon, defaultButton)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String) As DialogResult
            Return MessageBox.Show(owner, text, caption)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons)
        End Function

        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function
    End Class

    Public Enum eToastGlowColor
        None
        Red
        Green
        Blue
        Orange
    End Enum

    Public Enum eToastPosition
        MiddleCenter
        TopCenter
        BottomCenter
    End Enum

    ''' <summary>A short message shown over a form for a few seconds.</summary>
    Public NotInheritable Class ToastNotification

        Private Sub New()
        End Sub

        Public Shared Sub Show(parent As Control, message As String)
            Show(parent, message, Nothing, 3000, eToastGlowColor.None)
        End Sub

        Public Shared Sub Show(parent As Control, message As String, glowColor As eToastGlowColor)
            Show(parent, message, Nothing, 3000, glowColor)
        End Sub

        Public Shared Sub Show(parent As Control, message As String, timeoutInterval As Integer)
            Show(parent, message, Nothing, timeoutInterval, eToastGlowColor.None)
        End Sub

        Public Shared Sub Show(parent As Control, message As String, image As Image, timeoutInterval As Integer, glowColor As eToastGlowColor)
            If parent Is Nothing Then Return
            Dim toast As New Label() With {
                .Text = message, .Image = image, .AutoSize = True, .Padding = New Padding(12),
                .BackColor = Color.FromArgb(64, 64, 64), .ForeColor = Color.White, .BorderStyle = BorderStyle.FixedSingle,
                .ImageAlign = ContentAlignment.MiddleLeft, .TextAlign = ContentAlignment.MiddleRight}
            Select Case glowColor
                Case eToastGlowColor.Red : toast.BackColor = Color.DarkRed
                Case eToastGlowColor.Green : toast.BackColor = Color.DarkGreen
                Case eToastGlowColor.Blue : toast.BackColor = Color.DarkBlue
                Case eToastGlowColor.Orange : toast.BackColor = Color.DarkOrange
            End Select
            parent.Controls.Add(toast)
            toast.Location = New Point(Math.Max(0, (parent.ClientSize.Width - toast.PreferredWidth) \ 2),
                                       Math.Max(0, (parent.ClientSize.Height - toast.PreferredHeight) \ 2))
            toast.BringToFront()
            Dim timer As New Timer() With {.Interval = Math.Max(1, timeoutInterval)}
            AddHandler timer.Tick, Sub(sender, e)
                                       timer.Stop()
                                       timer.Dispose()
                                       parent.Controls.Remove(toast)
                                       toast.Dispose()
                                   End Sub
            timer.Start()
        End Sub
    End Class

    ''' <summary>What a rich tooltip shows: header, body and footer.</summary>
    Public Class SuperTooltipInfo

        Public Sub New()
        End Sub

        Public Sub New(headerText As String, footerText As String, bodyText As String, bodyImage As Image, footerImage As Image, color As eTooltipColor)
            Me.HeaderText = headerText
            Me.FooterText = footerText
            Me.BodyText = bodyText
            Me.BodyImage = bodyImage
            Me.FooterImage = footerImage
            Me.Color = color
        End Sub

        Public Property HeaderText As String
        Public Property FooterText As String
        Public Property BodyText As String
        Public Property BodyImage As Image
        Public Property FooterImage As Image
        Public Property Color As eTooltipColor

        ''' <summary>The text a plain tooltip shows.</summary>
        Friend Function PlainText() As String
            Return String.Join(Environment.NewLine & Environment.NewLine,
                               {HeaderText, BodyText, FooterText}.Where(Function(s) Not String.IsNullOrEmpty(s)))
        End Function
    End Class

    Public Enum eTooltipColor
        [Default]
        Blue
        Yellow
        Gray
    End Enum

    ''' <summary>Rich tooltips for controls; shown as plain tooltips.</summary>
    Public Class SuperTooltip
        Inherits Component

        Private ReadOnly _toolTip As New ToolTip()
        Private ReadOnly _infos As New Dictionary(Of Object, SuperTooltipInfo)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property DefaultFont As Font
        Public Property MinimumTooltipSize As Size
        Public Property DefaultTooltipSettings As SuperTooltipInfo
        Public Property LicenseKey As String

        Public Sub SetSuperTooltip(target As Object, info As SuperTooltipInfo)
            _infos(target) = info
            Dim control As Control = TryCast(target, Control)
            If control IsNot Nothing Then _toolTip.SetToolTip(control, If(info Is Nothing, Nothing, info.PlainText()))
            Dim item As BaseItem = TryCast(target, BaseItem)
            If item IsNot Nothing Then item.Tooltip = If(info Is Nothing, "", info.PlainText())
        End Sub

        Public Function GetSuperTooltip(target As Object) As SuperTooltipInfo
            Dim info As SuperTooltipInfo = Nothing
            _infos.TryGetValue(target, info)
            Return info
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _toolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Balloon tooltips for controls; shown as plain balloon tooltips.</summary>
    Public Class BalloonTip
        Inherits Component

        Private ReadOnly _toolTip As New ToolTip() With {.IsBalloon = True}

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Style As eBallonStyle
        Public Property DefaultBalloonWidth As Integer
        Public Property AlertAnimation As Object

        Public Sub SetBalloonText(control As Control, text As String)
            _toolTip.SetToolTip(control, text)
        End Sub

        Public Sub SetBalloonCaption(control As Control, caption As String)
            _toolTip.ToolTipTitle = caption
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _toolTip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Enum eBallonStyle
        Balloon
        Alert
    End Enum

End Namespace
