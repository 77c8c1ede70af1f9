''' <summary>
''' A dialog that records which closing button was pressed in strLastButton and lets the user pick a
''' work directory into TextBoxDirectory with a folder browser; the caller reads both after the form
''' closes.
''' </summary>
Public Class frmInstances

    ''' <summary>
    ''' Set to "OK" by the OK button and to "JnButtonCancel_Click" by Cancel; closing the form any
    ''' other way leaves it as it was, which is empty on a new instance.
    ''' </summary>
    Public strLastButton As String = ""
    '''<summary>
    ''' Cancel button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        strLastButton = "JnButtonCancel_Click"
        Me.Close()
    End Sub
    '''<summary>
    ''' OK Button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JnButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        strLastButton = "OK"
        Me.Close()
    End Sub
    '''<summary>
    ''' Form Loader
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmInstances_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub JnButtonBrowseDirectory_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseDirectory.Click
        Dim myPath As String = ""
        FolderBrowseDialog1.RootFolder = Environment.SpecialFolder.MyComputer
        ' Browsing starts at the directory already typed if it exists, otherwise at the drive
        ' root.
        If System.IO.Directory.Exists(TextBoxDirectory.Text) Then
            FolderBrowseDialog1.SelectedPath = TextBoxDirectory.Text
        Else
            FolderBrowseDialog1.SelectedPath = "c:\"
        End If

        FolderBrowseDialog1.ShowNewFolderButton = True
        FolderBrowseDialog1.Description = "Select Work Directory"

        Dim dr As DialogResult
        dr = FolderBrowseDialog1.ShowDialog
        myPath = FolderBrowseDialog1.SelectedPath

        ' Only an OK result with a folder that exists overwrites the text box, so cancelling keeps
        ' the previous entry.
        If dr = DialogResult.OK AndAlso System.IO.Directory.Exists(myPath) Then
            TextBoxDirectory.Text = myPath
        End If

    End Sub
End Class
