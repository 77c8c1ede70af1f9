' Stands in for the DotNetBar controls: the validation parts. The validators check what they are set to check (a value
' given, a regular expression, a handler's verdict); the errors show through an ErrorProvider beside the control and
' as a highlight colour on it.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace DevComponents.DotNetBar.Validator

    Public Enum eHighlightColor
        None
        Red
        Blue
        Green
        Yellow
    End Enum

    Public Enum eValidationType
        Manual
        ValidatingEventPerControl
    End Enum

    ''' <summary>A check of one control's value.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public MustInherit Class ValidatorBase
        Inherits Component

        Public Property ErrorMessage As String = ""
        Public Property HighlightColor As eHighlightColor = eHighlightColor.Red

        ''' <summary>True where the control's value passes.</summary>
        Public MustOverride Function Validate(input As Control) As Boolean

        ''' <summary>The value a control holds: the chosen item of a list, the state of a check box, else its text.</summary>
        Friend Shared Function ValueOf(input As Control) As Object
            If TypeOf input Is CheckBox Then Return CType(input, CheckBox).Checked
            If TypeOf input Is DateTimePicker Then Return CType(input, DateTimePicker).Value
            If TypeOf input Is NumericUpDown Then Return CType(input, NumericUpDown).Value
            If TypeOf input Is ListControl AndAlso CType(input, ListControl).SelectedIndex >= 0 AndAlso TypeOf input IsNot ComboBox Then
                Return CType(input, ListControl).SelectedValue
            End If
            Return input.Text
        End Function
    End Class

    ''' <summary>Passes where the control holds a value (text that isn't blank, a chosen item, a ticked box).</summary>
    Public Class RequiredFieldValidator
        Inherits ValidatorBase

        Public Sub New()
        End Sub

        Public Sub New(errorMessage As String)
            Me.ErrorMessage = errorMessage
        End Sub

        Public Overrides Function Validate(input As Control) As Boolean
            Dim value As Object = ValueOf(input)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return False
            If TypeOf value Is Boolean Then Return CBool(value)
            Return Convert.ToString(value).Trim().Length > 0
        End Function
    End Class

    ''' <summary>Passes where the control's whole text matches ValidationExpression.</summary>
    Public Class RegularExpressionValidator
        Inherits ValidatorBase

        Public Property ValidationExpression As String = ""

        Public Overrides Function Validate(input As Control) As Boolean
            Dim text As String = Convert.ToString(ValueOf(input))
            If String.IsNullOrEmpty(ValidationExpression) Then Return True
            Return Regex.IsMatch(text, "^(?:" & ValidationExpression & ")$")
        End Function
    End Class

    Public Delegate Sub ValidateValueEventHandler(sender As Object, e As ValidateValueEventArgs)

    ''' <summary>The control and value a CustomValidator asks its handler about; the handler sets IsValid.</summary>
    Public Class ValidateValueEventArgs
        Inherits EventArgs

        Public Sub New(controlToValidate As Control)
            Me.ControlToValidate = controlToValidate
            Me.ValueToValidate = ValidatorBase.ValueOf(controlToValidate)
        End Sub

        Public ReadOnly Property ControlToValidate As Control
        Public ReadOnly Property ValueToValidate As Object
        Public Property IsValid As Boolean
    End Class

    ''' <summary>Passes where the handler of ValidateValue says so.</summary>
    Public Class CustomValidator
        Inherits ValidatorBase

        Public Event ValidateValue As ValidateValueEventHandler

        Public Overrides Function Validate(input As Control) As Boolean
            Dim e As New ValidateValueEventArgs(input)
            RaiseEvent ValidateValue(Me, e)
            Return e.IsValid
        End Function
    End Class

    ''' <summary>Validates the controls it is given, each with its validators; shows the failures.</summary>
    Public Class SuperValidator
        Inherits Component

        Private ReadOnly _validators As New Dictionary(Of Control, ValidatorBase)
        Private ReadOnly _ownErrorProvider As New ErrorProvider()

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl As Object
        Public Property ErrorProvider As ErrorProvider
        Public Property Highlighter As Highlighter
        Public Property LicenseKey As String
        Public Property Enabled As Boolean = True

        ''' <summary>With ValidatingEventPerControl a control is checked as the focus leaves it.</summary>
        Public Property ValidationType As eValidationType

        ''' <summary>Gives the control its (first) validator.</summary>
        Public Sub SetValidator1(control As Control, validator As ValidatorBase)
            If Not _validators.ContainsKey(control) Then AddHandler control.Validating, AddressOf Control_Validating
            _validators(control) = validator
        End Sub

        Private Sub Control_Validating(sender As Object, e As CancelEventArgs)
            If ValidationType = eValidationType.ValidatingEventPerControl Then Validate(CType(sender, Control))
        End Sub

        ''' <summary>Validates one control with its validator and shows or clears its error.</summary>
        Private Function Validate(control As Control) As Boolean
            If Not Enabled Then Return True
            Dim validator As ValidatorBase = Nothing
            If Not _validators.TryGetValue(control, validator) OrElse validator Is Nothing Then Return True
            If Not validator.Validate(control) Then
                Provider.SetError(control, validator.ErrorMessage)
                If Highlighter IsNot Nothing Then Highlighter.SetHighlightColor(control, validator.HighlightColor)
                Return False
            End If
            Provider.SetError(control, "")
            If Highlighter IsNot Nothing Then Highlighter.SetHighlightColor(control, eHighlightColor.None)
            Return True
        End Function

        Private ReadOnly Property Provider As ErrorProvider
            Get
                Return If(ErrorProvider, _ownErrorProvider)
            End Get
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _ownErrorProvider.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Colours controls: a highlight while they have the focus, a colour that marks a failed check.</summary>
    Public Class Highlighter
        Inherits Component

        Private ReadOnly _focusControls As New HashSet(Of Control)
        Private ReadOnly _marked As New Dictionary(Of Control, eHighlightColor)
        Private ReadOnly _originalColors As New Dictionary(Of Control, Color)

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ContainerControl As Object
        Public Property FocusHighlightColor As eHighlightColor = eHighlightColor.Blue
        Public Property LicenseKey As String
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property DefaultValidator As ValidatorBase

        Public Sub SetHighlightOnFocus(control As Control, value As Boolean)
            If value AndAlso _focusControls.Add(control) Then
                AddHandler control.Enter, AddressOf Control_Enter
                AddHandler control.Leave, AddressOf Control_Leave
            ElseIf Not value AndAlso _focusControls.Remove(control) Then
                RemoveHandler control.Enter, AddressOf Control_Enter
                RemoveHandler control.Leave, AddressOf Control_Leave
            End If
        End Sub

        ''' <summary>Marks a control with a colour (None takes the mark away).</summary>
        Friend Sub SetHighlightColor(control As Control, color As eHighlightColor)
            If color = eHighlightColor.None Then
                _marked.Remove(control)
            Else
                _marked(control) = color
            End If
            Paint(control)
        End Sub

        Private Sub Control_Enter(sender As Object, e As EventArgs)
            Paint(CType(sender, Control), FocusHighlightColor)
        End Sub

        Private Sub Control_Leave(sender As Object, e As EventArgs)
            Paint(CType(sender, Control))
        End Sub

        ''' <summary>Gives the control the background of its mark, of the focus colour, or back its own.</summary>
        Private Sub Paint(control As Control, Optional focusColor As eHighlightColor = eHighlightColor.None)
            Dim mark As eHighlightColor = eHighlightColor.None
            _marked.TryGetValue(control, mark)
            Dim wanted As eHighlightColor = If(mark <> eHighlightColor.None, mark, focusColor)
            If wanted = eHighlightColor.None Then
                Dim original As Color
                If _originalColors.TryGetValue(control, original) Then
                    control.BackColor = original
                    _originalColors.Remove(control)
                End If
                Return
            End If
            If Not _originalColors.ContainsKey(control) Then _originalColors(control) = control.BackColor
            control.BackColor = Tint(wanted)
        End Sub

        Private Shared Function Tint(highlight As eHighlightColor) As Color
            Select Case highlight
                Case eHighlightColor.Red : Return Color.FromArgb(255, 220, 220)
                Case eHighlightColor.Green : Return Color.FromArgb(220, 255, 220)
                Case eHighlightColor.Yellow : Return Color.FromArgb(255, 255, 205)
                Case Else : Return Color.FromArgb(220, 232, 255)
            End Select
        End Function
    End Class

End Namespace
