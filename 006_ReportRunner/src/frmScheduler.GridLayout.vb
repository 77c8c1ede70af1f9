' Loads, formats and saves the scheduler grid on this form. The grid's rows come from an XML file.
' That file is read into a DataTable and bound to the grid through a DataView. Each column's width
' and display order are saved to the current user's registry under a key named after the form, and
' restored from there. The restore only touches columns the grid has when it runs. Option Compare
' Text makes the column name tests below case-insensitive.
Option Compare Text

Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Report_Runner.modFunctions
Imports Report_Runner.General_Module
Imports Report_Runner.modReportFunctions
Imports Report_Runner.modEmailFunctions
Imports System.Xml.XPath
Imports System.Data.OleDb
Imports DevComponents.Editors
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Schedule
Imports Report_Runner.modMain
Imports MessageBox = System.Windows.Forms.MessageBox
Imports Microsoft.Win32.TaskScheduler
Imports System.DirectoryServices.AccountManagement
Imports System.Globalization.CultureInfo
Imports System.Net.Mime.MediaTypeNames

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "* Global Scheduler Functions and Subroutines *"

    Private Sub jnLoadGridLayout_1()

        ' The load jumps back here after the user agrees to delete an unreadable layout file, so
        ' it repeats until it succeeds or the user answers No.
        Reload_Window:

        XMLGlobalSchedulerDataTable = New DataTable

        Try
            XMLGlobalSchedulerDataTable = modFunctions.XMLToDataTable(XMLGlobalSchedulerDataFile)
        Catch ex As Exception
            modErrorHandler.LogMessage(ex)
            modErrorHandler.TroubleShootMessage("Loading the Grid Layout")

            Dim messageBoxResult As System.Windows.Forms.DialogResult = MessageBox.Show("The grid layout file may be corrupt and therefore needs to be deleted. Unfortunately this deletes all of your column widths in the grid, however, this will allow the program to run without locking up." & vbNewLine & vbNewLine & "Delete the layout file and continue to load the program?", "Grid Layout File Possibly Corrupt", MessageBoxButtons.YesNo)
            ' Yes deletes the file and retries from Reload_Window. No closes the form and exits
            ' before anything is bound.
            If messageBoxResult = System.Windows.Forms.DialogResult.Yes Then
                jnFile_Delete(XMLGlobalSchedulerDataFile)
                GoTo Reload_Window
            Else
                Me.Close()
                Exit Sub
            End If

        End Try

        ' The DataView wraps the loaded table and becomes the grid's DataSource, so the grid's
        ' columns come from the table's columns.
        jnDataView = New DataView(XMLGlobalSchedulerDataTable)

        jnDataGridView_Default_Format(Me.DataGridViewScheduler)
        Me.DataGridViewScheduler.DataSource = jnDataView

        ' Walks from the last column down to index 4, so the first four columns are never checked.
        ' Of the names tested, only "Common Run Code" changes anything: it is made visible, and
        ' every other column is left as it is.
        For x = Me.DataGridViewScheduler.Columns.Count - 1 To 4 Step -1


            ' Select Case vbTrue runs the first Case whose name comparison holds.
            Select Case vbTrue

                Case Me.DataGridViewScheduler.Columns(x).Name = "SNo"

                Case Me.DataGridViewScheduler.Columns(x).Name = "Type"

                Case Me.DataGridViewScheduler.Columns(x).Name = "User"

                Case Me.DataGridViewScheduler.Columns(x).Name = "Common Run Code"
                    Me.DataGridViewScheduler.Columns(x).Visible = True

                Case Me.DataGridViewScheduler.Columns(x).Name = "Run Option"

                Case Me.DataGridViewScheduler.Columns(x).Name = "OU"

                Case Me.DataGridViewScheduler.Columns(x).Name = "Email Notifications"


                Case Else

            End Select
        Next

        Me.DataGridViewScheduler.SelectionMode = Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewScheduler.MultiSelect = True

    End Sub

    Private Sub jnSaveGridLayout()

        For x = 0 To Me.DataGridViewScheduler.Columns.Count - 1
            ' Each column is stored as "width-index", for example width 120 at display index 3 gives
            ' "120-3". This is split on "-" when the layout is loaded.
            jnRegistry_Write(HKEY_CURRENT_USER, Me.Name & "\DataGridViewScheduler", Me.DataGridViewScheduler.Columns(x).Name, Me.DataGridViewScheduler.Columns(x).Width & "-" & Me.DataGridViewScheduler.Columns(x).DisplayIndex)
        Next

        ' The hidden-column option is stored as its own value, named after the form, under the
        ' custom text key, using the hidden or shown constant.
        If Me.OptionHiddenWindows_Custom_Column.Checked Then
            jnRegistry_Write(HKEY_CURRENT_USER, modConstants.cstrCustomText, Me.Name, modConstants.cintHidden)
        Else
            jnRegistry_Write(HKEY_CURRENT_USER, modConstants.cstrCustomText, Me.Name, modConstants.cintShown)
        End If

    End Sub

    ''' <summary>
    ''' Restores the widths and display order written by jnSaveGridLayout, reading one registry
    ''' value per column name.
    ''' </summary>
    Private Sub jnLoadGridLayout_2()

        For x = 0 To Me.DataGridViewScheduler.Columns.Count - 1
            Dim strColumnName As String = Me.DataGridViewScheduler.Columns(x).Name
            ' Any failure for a column is swallowed, and the column keeps whatever the failed step
            ' did not reach. For example, a stored "250" with no dash sets the width to 250, then
            ' taking part (1) throws, so the display index stays unchanged.
            Try
                Me.DataGridViewScheduler.Columns(strColumnName).Width = Split(jnRegistry_Read(HKEY_CURRENT_USER, Me.Name & "\DataGridViewScheduler", strColumnName), "-")(0)
                Me.DataGridViewScheduler.Columns(strColumnName).DisplayIndex = Split(jnRegistry_Read(HKEY_CURRENT_USER, Me.Name & "\DataGridViewScheduler", strColumnName), "-")(1)
            Catch ex As Exception
                'no action
            End Try
        Next

    End Sub

    Private Sub DataGridViewScheduler_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewScheduler.DoubleClick

        Try
            ' If the grid has no current row, reading its cells throws, and the error is logged
            ' instead of opening the dialog.
            Dim xRow As DataGridViewRow = Me.DataGridViewScheduler.CurrentRow

            jnSelectGlobalScheduler_Reports(xRow.Cells("SNo").Value)

            ' Shown modally with this form as owner, so the handler waits here until the detail
            ' form closes.
            frmSchedulerDetail.ShowDialog(Me)

        Catch ex As Exception
            modErrorHandler.LogMessage(ex)
            modErrorHandler.TroubleShootMessage("Opening the Resource List Module.")

        End Try

    End Sub

#End Region

End Class
