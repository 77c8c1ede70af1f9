' Handles the batch form's color picker and help menu. A color change regrays the ribbon, stores
' the color's channels in the INI file and repaints the form. Each help button opens a
' knowledge-base web page through jnGlobalFramework.StartProcess.
Imports Report_Runner.clsUtility
Imports System.Data.SqlClient
Imports Microsoft.Win32

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ColorPickerDropDown1_SelectedColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ColorPickerDropDownBatch.SelectedColorChanged
        '*** Update menu to reflect new color:
        MakeRibbonGrayThatNeedsToBe(ColorPickerDropDown1, ribMAIN.Items)

        ' The color is saved as four byte values, one per key, in R, G, B, A order; each key holds
        ' the channel written here whatever its name says, so reading code must use the same
        ' mapping.
        WriteINI("Colors", "Select Color menu backcolor", CStr(ColorPickerDropDown1.SelectedColor.R))
        WriteINI("Colors", "Select Color menu backcolor2", CStr(ColorPickerDropDown1.SelectedColor.G))
        WriteINI("Colors", "Select Color menu headercolor", CStr(ColorPickerDropDown1.SelectedColor.B))
        WriteINI("Colors", "Select Color menu headercolor2", CStr(ColorPickerDropDown1.SelectedColor.A))

        Me.Refresh()
    End Sub
    Private Sub ButtonItemDocumentation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDocumentation.Click
        Try
            jnGlobalFramework.StartProcess("http://www.PelmeLia.com/KnowledgeBase_NET.html", False)
        Catch ex As Exception
            ' Only this help button catches a launch failure; it logs an empty message and shows
            ' the shared error screen.
            LogWrite("")
            ShowErrorScreen()
        End Try
    End Sub
    Private Sub ButtonItemMyReportWontRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemMyReportWontRun.Click
        jnGlobalFramework.StartProcess("http://www.PelmeLia.com/KnowledgeBase_NET.html#MyReportWontRun", False)
    End Sub
    Private Sub ButtonItemMicrosoftODBCError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemMicrosoftODBCError.Click
        jnGlobalFramework.StartProcess("http://www.PelmeLia.com/microsoft_odbc_error.html", False)

    End Sub

End Class
