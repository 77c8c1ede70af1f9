' Copies one check box's state onto a group of related option boxes so a single click turns the
' whole group on or off. The master box drives seven options, and the formulas box drives four
' others.
Imports DevComponents.DotNetBar
Imports System.Drawing.Drawing2D

Partial Public Class frmJNRRDReportsAssistant
    Inherits Office2007Form

    Private Sub CheckBoxMaster_CheckedChanged(sender As Object, e As System.EventArgs)
        ' The copy runs only while the form is visible, so any change to the master made while the
        ' form is hidden leaves the seven boxes as they are.
        If Me.Visible Then
            Dim bValue As Boolean = CheckBoxMaster.Checked
            Me.ckbAutoScroll.Checked = bValue
            Me.ckbAutoShow.Checked = bValue
            Me.ckbAutoFit.Checked = bValue
            Me.ckbAutoRefresh.Checked = bValue
            Me.ckbAutoGroupTree.Checked = bValue
            Me.ckbFormulasXREF.Checked = bValue
            Me.ckbShowOnFailOnly.Checked = bValue

        End If
    End Sub

    Private Sub CheckBoxFormulasXREF_CheckedChanged(sender As Object, e As System.EventArgs)
        ' The same visibility rule applies here to the four boxes.
        If Me.Visible Then
            Dim bValue As Boolean = CheckBoxFormulasXREF.Checked
            Me.ckbParameters.Checked = bValue
            Me.ckbModCrPE.Checked = bValue
            Me.ckbExportPDF.Checked = bValue
            Me.ckbPrintWorkbook.Checked = bValue

        End If
    End Sub
End Class
