' Wires the editor form's menu items to routines in a shared module. Every item handler from From
' through the burst entries passes the form itself and the clicked item to glListEnter. Because
' the form argument is the same in every call, any difference in what one item does comes only
' from how glListEnter treats the sender. The undo and cut handlers at the end instead call list
' routines that receive only the form. Control goes from the menu click straight into the shared
' module, and this part of the class declares no fields of its own.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Printing

Imports System.Timers
Imports Report_Runner.SharedModule
Imports Report_Runner.gmdEncrypt
Imports System.Web
Imports DevComponents.DotNetBar.Rendering


Partial Public Class frmTextEditor
	Inherits DevComponents.DotNetBar.Office2007Form

	''' <summary>
	''' The Handles clause binds this to the From item's Click event, so renaming that item in the
	''' designer means updating the clause or the code will not compile. The sender argument carries
	''' the clicked item and is the only input that sets this call apart from the others.
	''' </summary>
	Private Sub FromToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FromToolStripMenuItem.Click

		glListEnter(Me, sender)

	End Sub

	''' <summary>
	''' The CC1 to CC3 handlers differ only in the item they are attached to. Passing sender rather
	''' than a fixed value lets one shared routine serve all three.
	''' </summary>
	Private Sub CC1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CC1ToolStripMenuItem.Click

		glListEnter(Me, sender)

	End Sub

	Private Sub CC2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CC2ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub CC3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CC3ToolStripMenuItem.Click
		glListEnter(Me, sender)

	End Sub

	''' <summary>
	''' BCC1 to BCC3 follow the same pattern. Adding another BCC item needs only another handler of
	''' this shape with its own Handles clause.
	''' </summary>
	Private Sub BCC1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BCC1ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub BCC2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BCC2ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub BCC3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BCC3ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub


	''' <summary>
	''' The YES and NO variants are separate items with separate handlers, yet both reach
	''' glListEnter the same way. The choice between them is carried entirely by which item arrives
	''' as sender.
	''' </summary>
	Private Sub ZipOnYESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZipOnYESToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub ZipOnNOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZipOnNOToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub ZipPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZipPasswordToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	''' <summary>
	''' The DTStamp ON/OFF pair and the ShowProgress YES/NO pair below repeat the YES/NO arrangement
	''' of the Zip items.
	''' </summary>
	Private Sub DTStampOnOrOffONToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DTStampOnOrOffONToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub DTStampOnOrOffOFFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DTStampOnOrOffOFFToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub ShowProgressYESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowProgressYESToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub ShowProgressNOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowProgressNOToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub DTStampSubtractXDaysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DTStampSubtractXDaysToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub FetchOutputVariablesYESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FetchOutputVariablesYESToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

    Private Sub PDFMergeYESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFMergeYESToolStripMenuItem.Click
        glListEnter(Me, sender)
    End Sub

	Private Sub PDFHeaderFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFHeaderFileNameToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub PDFTrailerFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFTrailerFileNameToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub PDFOverrideFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFOverrideFileNameToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	''' <summary>
	''' The PDF items, including the password and subject entries, reach the same routine. Nothing
	''' here checks or transforms a value before glListEnter sees the sender.
	''' </summary>
	Private Sub PDFPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFPasswordToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub PDFEmailSubjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDFEmailSubjectToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub DeleteInputsYESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteInputsYESToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	''' <summary>
	''' JnUser1 to JnUser20 form a run of twenty identical handlers. Each keeps its own Handles
	''' clause, since an item without one raises Click with nothing listening.
	''' </summary>
	Private Sub JnUser1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser1ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser2ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser3ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser3ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser4ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser4ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser5ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser5ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser6ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser6ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser7ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser7ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser8ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser8ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser9ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser9ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser10ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser10ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser11ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser11ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser12ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser13ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser13ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser14ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser14ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser15ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser15ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser16ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser16ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser17ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser17ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser18ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser18ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser19ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser19ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	Private Sub JnUser20ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnUser20ToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub

	''' <summary>
	''' The two burst items close the run of forwarding handlers with the same single call.
	''' </summary>
	Private Sub JnBurstValueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnBurstValueToolStripMenuItem.Click
		glListEnter(Me, sender)
	End Sub
    Private Sub JnBurstUserValueToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles JnBurstUserValueToolStripMenuItem.Click
        glListEnter(Me, sender)
    End Sub

	''' <summary>
	''' This method has no Handles clause, so it runs only if an AddHandler statement attaches it to
	''' an event, and the cut handler below is the same. Unlike the item handlers it passes only the
	''' form, so glListUndo cannot tell which control raised the event.
	''' </summary>
	Private Sub UndoToolStripMenuItemB_Click(sender As Object, e As EventArgs)
		glListUndo(Me)
	End Sub

	Private Sub CutToolStripMenuItemB_Click(sender As Object, e As EventArgs)
		' The cut is made first, so the select-all call that follows acts on the list as it stands
		' after the cut.
		glListCut(Me)
		glSelectListAll(Me)
	End Sub

End Class
