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
        Orange
        Yellow
    End Enum

    Public Enum eValidationType
        Manual
        ValidatingEventPerControl
        ValidatingEventOnContainer
    End Enum

    Public Enum eStyleRef
        None
    End Enum

    ''' <summary>A check of one control's value.</summary>
    <ToolboxItem(False), DesignTimeVisible(False)>
    Public MustInherit Class ValidatorBase
        Inherits Component

        Public Property ErrorMessage As String = ""
        Public Property HighlightColor As eHighlightColor = eHighlightColor.Red
        Public Property Enabled As Boolean = True
        Public Property DisplayError As Boolean = True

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

        Public Sub New()
        End Sub

        Public Sub New(errorMessage As String, validationExpression As String)
            Me.ErrorMessage = errorMessage
            Me.ValidationExpression = validationExpression
        End Sub

        Public Property ValidationExpression As String = ""
        Public Property EmptyValueIsValid As Boolean

        Public Overrides Function Validate(input As Control) As Boolean
            Dim text As String = Convert.ToString(ValueOf(input))
            If text = "" AndAlso EmptyValueIsValid Then Return True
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
    <ProvideProperty("Validator1", GetType(Control))>
    Public Class SuperValidator
        Inherits Component
        Implements IExtenderProvider

        Private ReadOnly _validators As New Dictionary(Of Control, List(Of ValidatorBase))
        Private ReadOnly _ownErrorProvider As New ErrorProvider()
        Private _validationType As eValidationType = eValidationType.Manual

        Public Event ValidatorDisplayError As EventHandler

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

        Public Property ValidationType As eValidationType
            Get
                Return _validationType
            End Get
            Set(value As eValidationType)
                _validationType = value
            End Set
        End Property

        Public Function CanExtend(extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
            Return TypeOf extendee Is Control
        End Function

        Public Function GetValidator1(control As Control) As ValidatorBase
            Dim list As List(Of ValidatorBase) = Nothing
            If _validators.TryGetValue(control, list) AndAlso list.Count > 0 Then Return list(0)
            Return Nothing
        End Function

        Public Sub SetValidator1(control As Control, validator As ValidatorBase)
            SetValidator(control, validator, 0)
        End Sub

        Public Sub SetValidator2(control As Control, validator As ValidatorBase)
            SetValidator(control, validator, 1)
        End Sub

        Public Sub SetValidator3(control As Control, validator As ValidatorBase)
            SetValidator(control, validator, 2)
        End Sub

        Private Sub SetValidator(control As Control, validator As ValidatorBase, slot As Integer)
            Dim list As List(Of ValidatorBase) = Nothing
            If Not _validators.TryGetValue(control, list) Then
                list = New List(Of ValidatorBase)
                _validators(control) = list
                AddHandler control.Validating, AddressOf Control_Validating
            End If
            Do While list.Count <= slot
                list.Add(Nothing)
            Loop
            list(slot) = validator
        End Sub

        Private Sub Control_Validating(sender As Object, e As CancelEventArgs)
            If _validationType = eValidationType.ValidatingEventPerControl Then Validate(CType(sender, Control))
        End Sub

        ''' <summary>Validates every control; True where all pass.</summary>
        Public Function Validate() As Boolean
            Dim allValid As Boolean = True
            For Each control As Control In _validators.Keys.ToList()
                If Not Validate(control) Then allValid = False
            Next
            Return allValid
        End Function

        ''' <summary>Validates one control with its validators and shows or clears its error.</summary>
        Public Function Validate(control As Control) As Boolean
            If Not Enabled Then Return True
            Dim list As List(Of ValidatorBase) = Nothing
            If Not _validators.TryGetValue(control, list) Then Return True
            For Each validator As ValidatorBase In list
                If validator Is Nothing OrElse Not validator.Enabled Then Continue For
                If Not validator.Validate(control) Then
                    ShowError(control, validator)
                    Return False
                End If
            Next
            ClearError(control)
            Return True
        End Function

        Public Sub ClearFailedValidations()
            For Each control As Control In _validators.Keys
                ClearError(control)
            Next
        End Sub

        Private ReadOnly Property Provider As ErrorProvider
            Get
                Return If(ErrorProvider, _ownErrorProvider)
            End Get
        End Property

        Private Sub ShowError(control As Control, validator As ValidatorBase)
            If validator.DisplayError Then Provider.SetError(control, validator.ErrorMessage)
            If Highlighter IsNot Nothing Then Highlighter.SetHighlightColor(control, validator.HighlightColor)
            RaiseEvent ValidatorDisplayError(control, EventArgs.Empty)
        End Sub

        Private Sub ClearError(control As Control)
            Provider.SetError(control, "")
            If Highlighter IsNot Nothing Then Highlighter.SetHighlightColor(control, eHighlightColor.None)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _ownErrorProvider.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Colours controls: a highlight while they have the focus, a colour that marks a failed check.</summary>
    <ProvideProperty("HighlightOnFocus", GetType(Control))>
    Public Class Highlighter
        Inherits Component
        Implements IExtenderProvider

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

        Public Function CanExtend(extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
            Return TypeOf extendee Is Control
        End Function

        Public Function GetHighlightOnFocus(control As Control) As Boolean
            Return _focusControls.Contains(control)
        End Function

        Public Sub SetHighlightOnFocus(control As Control, value As Boolean)
            If value AndAlso _focusControls.Add(control) Then
                AddHandler control.Enter, AddressOf Control_Enter
                AddHandler control.Leave, AddressOf Control_Leave
            ElseIf Not value AndAlso _focusControls.Remove(control) Then
                RemoveHandler control.Enter, AddressOf Control_Enter
                RemoveHandler control.Leave, AddressOf Control_Leave
            End If
        End Sub

        Public Function GetHighlightColor(control As Control) As eHighlightColor
            Dim color As eHighlightColor = eHighlightColor.None
            _marked.TryGetValue(control, color)
            Return color
        End Function

        ''' <summary>Marks a control with a colour (None takes the mark away).</summary>
        Public Sub SetHighlightColor(control As Control, color As eHighlightColor)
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
            Dim mark As eHighlightColor = GetHighlightColor(control)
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
                Case eHighlightColor.Orange : Return Color.FromArgb(255, 235, 205)
                Case eHighlightColor.Yellow : Return Color.FromArgb(255, 255, 205)
                Case Else : Return Color.FromArgb(220, 232, 255)
            End Select
        End Function
    End Class

End Namespace
