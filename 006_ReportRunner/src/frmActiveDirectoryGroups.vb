' The list picker (Active Directory groups for a report's tags, mail recipients, the default mail list, files). The
' caller gives the values already chosen (ListValuesAlreadySelected, "[A], [B]" or "A,B"), binds the list (BindList:
' those values come ticked) and shows it; after OK, ListValuesFormatted holds the ticked values as "[A],[B]" ("[]" for
' none; "" after Cancel). With bAllowEditing the list itself can be changed (Add, Remove), and the caller reads it
' back from CheckedListBox1. Label1 is a caption the caller may set and show; the three check boxes are the options
' the mail recipient picker shows and ticks. DefaultValues empties it.
Public Class frmActiveDirectoryGroups
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxNull As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDefault As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSpecial As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxValue As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonRemove As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonCancel As jnWindowsControlsLibrary.jnButtonControl

    Friend ListValuesAlreadySelected As String = ""
    Friend ListValuesFormatted As String = ""
    ''' <summary>
    ''' Changed only through bAllowEditing, which keeps the text box and Add/Remove buttons shown
    ''' exactly when editing is allowed.
    ''' </summary>
    Private _bAllowEditing As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Property bAllowEditing As Boolean
        Get
            Return _bAllowEditing
        End Get
        Set(value As Boolean)
            _bAllowEditing = value
            TextBoxValue.Visible = value
            ButtonAdd.Visible = value
            ButtonRemove.Visible = value
        End Set
    End Property

    Friend Sub BindList(ByVal aItems As ArrayList)
        Dim aChosen As New List(Of String)
        For Each strChosen As String In ListValuesAlreadySelected.Split(","c)
            ' Spaces are trimmed before brackets, so "[A], [B]" and "A,B" both yield A and B.
            aChosen.Add(strChosen.Trim().Trim("["c, "]"c))
        Next
        CheckedListBox1.Items.Clear()
        For Each oItem As Object In aItems
            ' An item is ticked when its CStr text matches a chosen value exactly, case included.
            CheckedListBox1.Items.Add(oItem, aChosen.Contains(CStr(oItem)))
        Next
    End Sub

    Friend Sub DefaultValues()
        ListValuesAlreadySelected = ""
        ListValuesFormatted = ""
        ' Set through the property so the edit controls are hidden again too.
        bAllowEditing = False
        CheckedListBox1.Items.Clear()
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' Ticked items join in list order: A and C ticked give "[A],[C]".
        ListValuesFormatted = "[" & String.Join("],[", CheckedListBox1.CheckedItems.Cast(Of Object)()) & "]"
        ' On a modal form, setting DialogResult closes it, so no Close call is needed.
        DialogResult = DialogResult.OK
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        ' Blank text adds nothing; a new value comes ticked, so OK includes it, and duplicates are
        ' not checked.
        If TextBoxValue.Text.Trim() <> "" Then CheckedListBox1.Items.Add(TextBoxValue.Text.Trim(), True)
        TextBoxValue.Clear()
    End Sub

    Private Sub ButtonRemove_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click
        ' Removes the highlighted row, which need not be ticked; with nothing highlighted it does
        ' nothing.
        If CheckedListBox1.SelectedIndex >= 0 Then CheckedListBox1.Items.RemoveAt(CheckedListBox1.SelectedIndex)
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckBoxNull = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDefault = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSpecial = New System.Windows.Forms.CheckBox()
        Me.TextBoxValue = New System.Windows.Forms.TextBox()
        Me.ButtonAdd = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonRemove = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Dim flowOptions As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        Dim flowButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True, .FlowDirection = FlowDirection.RightToLeft}
        Me.Label1.Name = "Label1"
        Me.Label1.Dock = DockStyle.Top
        Me.Label1.Visible = False
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Dock = DockStyle.Fill
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckBoxNull.Name = "CheckBoxNull"
        Me.CheckBoxNull.Text = "None"
        Me.CheckBoxNull.AutoSize = True
        Me.CheckBoxNull.Visible = False
        Me.CheckBoxDefault.Name = "CheckBoxDefault"
        Me.CheckBoxDefault.Text = "Default"
        Me.CheckBoxDefault.AutoSize = True
        Me.CheckBoxDefault.Visible = False
        Me.CheckBoxSpecial.Name = "CheckBoxSpecial"
        Me.CheckBoxSpecial.Text = "Special"
        Me.CheckBoxSpecial.AutoSize = True
        Me.CheckBoxSpecial.Visible = False
        Me.TextBoxValue.Name = "TextBoxValue"
        Me.TextBoxValue.Width = 200
        Me.TextBoxValue.Visible = False
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.Visible = False
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.Text = "Remove"
        Me.ButtonRemove.Visible = False
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Text = "Cancel"
        flowOptions.Controls.AddRange(New Control() {Me.CheckBoxNull, Me.CheckBoxDefault, Me.CheckBoxSpecial, Me.TextBoxValue, Me.ButtonAdd, Me.ButtonRemove})
        flowButtons.Controls.AddRange(New Control() {Me.ButtonCancel, Me.ButtonOK})
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(flowOptions)
        Me.Controls.Add(flowButtons)
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New Size(420, 360)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Name = "frmActiveDirectoryGroups"
        Me.Text = "Choose"
    End Sub

End Class
