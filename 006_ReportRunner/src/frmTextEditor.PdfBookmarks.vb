' Menu click handlers that each turn the clicked item's control name into an argument for
' Add_Page_Number by cutting off the fixed 20-character prefix "ToolStripMenuItemPDF". The
' handlers share no state, so the control's name alone decides what Add_Page_Number receives.
Imports Chilkat
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Reflection.Emit
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions
Imports System.Threading.Thread

Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ToolStripMenuItemPDF3_Click(sender As System.Object, e As System.EventArgs)
        ' Sender is read late-bound, so its Name is looked up at run time. For the item named
        ' ToolStripMenuItemPDF3, Remove(0, 20) leaves "3".
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF4_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF5_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF6_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF7_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF8_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF9_Click(sender As System.Object, e As System.EventArgs)
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDF10_Click(sender As System.Object, e As System.EventArgs)
        ' For ToolStripMenuItemPDF10 the remaining suffix is "10", which is two characters.
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemPDFDeleteAllSubBookmarks_Click(sender As System.Object, e As System.EventArgs)
        ' The suffix passed here is "DeleteAllSubBookmarks", a word rather than a digit.
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub

    Private Sub ToolStripMenuItemALL_Click(sender As System.Object, e As System.EventArgs)
        ' This name is also 20 characters long, so Remove strips all of it and Add_Page_Number
        ' receives an empty string.
        Add_Page_Number(sender.name.remove(0, "ToolStripMenuItemPDF".length))
    End Sub
End Class
