Imports Singletons

''' <summary>
''' The edition chooser that My.Application shows when the command line is empty
''' (My/MyApplication.CommandLineStartup.vb:10-27): five choices, read back through SelectedItem; OK on nothing chosen,
''' Cancel or closing the window leave no choice, which the caller takes as its last one (quit).
''' </summary>
Public Class frmEditionChooser
    Inherits Form

    Friend WithEvents ListBoxEditions As ListBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        ListBoxEditions = New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
        ListBoxEditions.Items.AddRange(New Object() {StringResources.GetString(1), StringResources.GetString(69), StringResources.GetString(141), StringResources.GetString(229), StringResources.GetString(313)})
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}
        Dim panelButtons As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        panelButtons.Controls.AddRange(New Control() {ButtonOK, ButtonCancel})
        Controls.Add(ListBoxEditions)
        Controls.Add(panelButtons)
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(300, 160)
        Text = My.Application.Info.Title
    End Sub

    Public ReadOnly Property SelectedItem As Object
        Get
            If DialogResult <> DialogResult.OK Then Return Nothing
            Return ListBoxEditions.SelectedItem
        End Get
    End Property

    Private Sub ListBoxEditions_DoubleClick(sender As Object, e As EventArgs) Handles ListBoxEditions.DoubleClick
        If ListBoxEditions.SelectedItem IsNot Nothing Then DialogResult = DialogResult.OK
    End Sub

End Class
