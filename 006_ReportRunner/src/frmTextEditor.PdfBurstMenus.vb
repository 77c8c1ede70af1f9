' Click handlers that write PDF burst, merge and output directives into the txtEditor text box.
' Most handlers take the clicked item's caption from sender.ToString and append the
' "<jnOutputFormula>" marker. A few insert fixed tag text instead. The browse handlers insert a
' folder or file path chosen in a dialog. Handlers share txtEditor, FolderBrowserDialog1 and
' OpenFileDialog1, and the file browsers move OpenFileDialog1.InitialDirectory after each pick, so
' the next browse opens in the last folder used.
Imports System.IO

Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub IgnorejnOutputFileFormulaInReportToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Assigning SelectedText replaces any highlighted text, or inserts at the caret when
        ' nothing is selected. For a menu item, ToString returns its caption, so a caption "X" is
        ' inserted as "X<jnOutputFormula>".
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFPasswordMasterToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Same pattern as the handlers around it, but the caption is followed by the
        ' "<jnPDFMasterPassword>" marker instead of the output formula marker.
        txtEditor.SelectedText = sender.ToString & "<jnPDFMasterPassword>"
    End Sub

    Private Sub UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub DuplexSimplexToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub DuplexHorizontalToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub DuplexVerticalToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub Encoding9999ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The doubled quotes are VB escapes, so the inserted text starts with <jnPDFSetPassword
        ' format="9999">, then the caption, then the output formula marker.
        txtEditor.SelectedText = "<jnPDFSetPassword format=""9999"">" & sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub BurstMethodToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub BurstMethodToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub LegacyCSVExportOnOrOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub AutoSizeAllYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub A999ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub AHIDEToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub B999ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub BHIDEToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub C999ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub CHIDEToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub ToolStripBrowsePDF_Click(sender As Object, e As EventArgs)

        ' RootFolder limits browsing to the My Documents tree, so folders outside it cannot be
        ' reached from this dialog.
        FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.MyDocuments

        FolderBrowserDialog1.ShowNewFolderButton = True

        FolderBrowserDialog1.Description = "Select PDF File to Burst"

        ' A cancelled or closed dialog leaves the editor unchanged.
        If FolderBrowserDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Try
            ' Inserted only when the dialog was closed with OK; a cancelled dialog leaves the
            ' editor untouched.
            txtEditor.SelectedText = FolderBrowserDialog1.SelectedPath

        Catch ex As Exception
        End Try

    End Sub

    Private Sub PDFBurstMergeYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFBurstMergeNOToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFBurstMergeATTACHONLYToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Ignores the caption and inserts a fixed element whose content is the literal text
        ' jnBurstValue.
        txtEditor.SelectedText = "<PDFBurstMergeFileNamePrefix>jnBurstValue</PDFBurstMergeFileNamePrefix>"
    End Sub
    Private Sub PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The content includes the literal " | " between the two names, exactly as written here.
        txtEditor.SelectedText = "<PDFBurstMergeFileNamePrefix>jnUser1 | jnUser30</PDFBurstMergeFileNamePrefix>"
    End Sub
    Private Sub PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Inserts a fixed prefix element whose content ends in the literal text jnBurstValue; the
        ' menu caption is not used.
        txtEditor.SelectedText = "<PDFBurstMergeFileNamePrefix>Freight_Account_Invoices_jnBurstValue</PDFBurstMergeFileNamePrefix>"
    End Sub


    Private Sub PDFFastWebViewMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFBurstMergeDirectoryToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub LabelX2_Click(sender As Object, e As EventArgs)

        ' Passes the same tag text that the handler at the end of this file inserts, but hands it
        ' to OpenFile with False instead of writing it into the editor.
        OpenFile("<NeeviaPDFCompressPDFCUSTOM/>", False)

    End Sub

    Private Sub PDFEmailListToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub PDFEmailListjnBurstEmailToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = sender.ToString & "<jnOutputFormula>"
    End Sub

    Private Sub BrowseAndSetFileToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Clearing FileName first matters because ShowDialog's result is ignored. After a cancel,
        ' FileName stays empty and the check below skips the insert.
        OpenFileDialog1.FileName = ""

        ' The dialog caption shows the tag text itself rather than a description.
        OpenFileDialog1.Title = "<jnPDFFileToAppendTo>"

        OpenFileDialog1.Multiselect = False

        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"

        OpenFileDialog1.ShowDialog()

        Dim xFileToAttach As String = OpenFileDialog1.FileName

        ' Called whether or not a file was picked, before anything is inserted.
        RestoreFocus()

        If xFileToAttach <> "" Then

            ' For a pick of C:\Data\a.pdf, GetDirectoryName gives C:\Data, and the next browse
            ' from either handler opens there.
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(xFileToAttach)
            txtEditor.SelectedText = xFileToAttach

        End If

    End Sub


    ''' <summary>
    ''' Works the same way as the handler above and shares its OpenFileDialog1 settings, including
    ''' the remembered InitialDirectory.
    ''' </summary>
    Private Sub BrowseAndSetFilePathAndNameToolStripMenuItem_Click(sender As Object, e As EventArgs)
        OpenFileDialog1.FileName = ""

        OpenFileDialog1.Title = "<jnPDFFileToAppendTo>"

        OpenFileDialog1.Multiselect = False

        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"

        OpenFileDialog1.ShowDialog()

        Dim xFileToAttach As String = OpenFileDialog1.FileName

        RestoreFocus()

        If xFileToAttach <> "" Then

            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(xFileToAttach)
            ' Only the full path is inserted, with no tag around it.
            txtEditor.SelectedText = xFileToAttach

        End If

    End Sub

    ''' <summary>
    ''' Inserts a fixed self-closing tag and ignores the caption of the clicked item.
    ''' </summary>
    Private Sub NeeviaPDFCompressPDFCUSTOMToolStripMenuItem_Click(sender As Object, e As EventArgs)
        txtEditor.SelectedText = "<NeeviaPDFCompressPDFCUSTOM/>"
    End Sub
End Class
