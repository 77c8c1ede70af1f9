' Menu handlers for the text editor form that insert predefined batch text at the editor's cursor
' by passing an integer identifier to InsertBatchTextAtCursor. Most handlers take that identifier
' from the clicked item's Tag, so the menu item's setup decides what is inserted. A few pass a
' fixed number instead, and those ignore their Tag. The browse handler first looks up the current
' batch XML file name and passes it, with the form, to BrowseXMLFilenameAndInsertAtCursor. Two
' handlers also set Do_Not_Close_This_Form after inserting.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Text.RegularExpressions

Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form
    ''' <summary>
    ''' Reading sender.tag on an Object is resolved at run time, and CInt converts whatever the Tag
    ''' holds: a Tag of Nothing becomes 0, and a non-numeric string throws InvalidCastException
    ''' before anything is inserted.
    ''' </summary>
    Private Sub IfBadRunTriggerThisBatchToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub

    ''' <summary>
    ''' The identifier 394688 is fixed in code, so changing this menu item's Tag has no effect on
    ''' what gets inserted.
    ''' </summary>
    Private Sub ToolStripMenuItemSuperBatch_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(394688)
    End Sub

    Private Sub BrowseAndInsertBatchXMLFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Starting from an empty string means the browse call still gets a defined value if the
        ' lookup does not assign one.
        Dim strCurrentBatchXMLFileName As String
        strCurrentBatchXMLFileName = ""
        ' The form and the string variable are passed so the lookup can fill in the name currently
        ' in use.
        GetCurrentBatchXMLFileName(Me, strCurrentBatchXMLFileName)
        ' Passes a fixed identifier, 230702, rather than a Tag value, along with the form and the
        ' looked-up file name.
        BrowseXMLFilenameAndInsertAtCursor(230702, Me, strCurrentBatchXMLFileName)
    End Sub

    ''' <summary>
    ''' Portrait and landscape run identical code, so only their Tag values make them insert
    ''' different text.
    ''' </summary>
    Private Sub PaperOrientationPortraitToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperOrientationLandscapeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' Each paper source handler below has the same body. Which source's text appears depends
    ''' entirely on the Tag set on that menu item, and a wrong or duplicated Tag inserts the wrong
    ''' line without any error.
    ''' </summary>
    Private Sub PaperSourceCodeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceAutoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceCassetteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceEnvelopeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceEnvManualToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceFormSourceToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceLargeCapacityToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceLargeFmtToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceLowerToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceManualToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceMiddleToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceSmallFmtToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceTractorToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub PaperSourceUpperToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' The same Tag-driven pattern applies to the from-address, clean-and-format and
    ''' schema-override items.
    ''' </summary>
    Private Sub FromAddressToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub CleanAndFormatYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub OverrideDatabaseSchemeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' The flag is set only after the insert returns, so an exception from CInt or the insert
    ''' leaves it unchanged. Only this handler and the next one in this file set it, and nothing
    ''' here clears it.
    ''' </summary>
    Private Sub NoFailOnBurstYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
        Do_Not_Close_This_Form = True
    End Sub
    Private Sub RemoveBlankLinesFromOutputFilesYESToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
        Do_Not_Close_This_Form = True
    End Sub
    ''' <summary>
    ''' The three compression handlers differ only by Tag, so the LOW, default and HIGH choices
    ''' depend on those values.
    ''' </summary>
    Private Sub NeeviaPDFCompressPDFLOWToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub

    Private Sub NeeviaPDFCompressPDFToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub NeeviaPDFCompressPDFHIGHToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub

    ''' <summary>
    ''' Uses the fixed identifier 395737 for the group header, ignoring the Tag like the other
    ''' fixed-number handlers.
    ''' </summary>
    Private Sub Insert3rdPartyAddOnGroupHeaderToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(395737)
    End Sub

    Private Sub SetFileExtensionsOnOrOffToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' As with the other Tag-driven items, an ON or OFF choice is encoded in the Tag value, not in
    ''' this code.
    ''' </summary>
    Private Sub IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub HTMLExportAddMetaRefreshTagToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub

    Private Sub HTMLExportSetTitleToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub

    Private Sub InsertXLSToolStripMenuItem_Click(sender As Object, e As EventArgs) 'create new XLS report section group header item 395778
        InsertBatchTextAtCursor(395778)
    End Sub

    ''' <summary>
    ''' The XLS option handlers below return to reading the identifier from each item's Tag, unlike
    ''' the fixed-number header handler above.
    ''' </summary>
    Private Sub XLSMergeYEsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub XLSHeaderToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub XLSFooterToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub XLSOverrideToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' The password handler inserts only the text picked by the Tag's identifier and does no
    ''' handling of its own.
    ''' </summary>
    Private Sub XLSPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub XLSEmailListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    Private Sub XLSEmailSubjectToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
    ''' <summary>
    ''' Like every Tag-driven handler here, this one fails with InvalidCastException if its Tag
    ''' holds non-numeric text.
    ''' </summary>
    Private Sub XLSDeleteInputsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        InsertBatchTextAtCursor(CInt(sender.tag))
    End Sub
End Class
