' Sets which columns the parameters grid shows and connects clicks, double-clicks and the Enter
' key in that grid to the form's other handlers. LoadGridLayout changes visibility only; the event
' handlers pass their work on to existing button handlers.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports System.Drawing.Printing
Imports DevComponents.Schedule.Model
Imports System.Security.Cryptography
Imports DevComponents.AdvTree

Partial Public Class frmEventsListMail
    Inherits Office2007Form

    ''' <summary>
    ''' Only column indexes 3 through Count-4 are checked, so the first three and last three columns
    ''' are skipped. With 10 columns, indexes 3 to 6 are checked, and with fewer than 7 columns the
    ''' loop does not run.
    ''' </summary>
    Private Sub LoadGridLayout()

        '------------------------------------------
        'check to see if the grid settings exists
        '
        For xx As Int32 = 3 To Me.DataGridViewParameters.Columns.Count - 4
            Dim GridColumn As String = Me.DataGridViewParameters.Columns(xx).Name
            'turn off the show in grid options if it exists
            '
            If GridColumn = "Search Text" Then
                ' The three AutoCare columns follow gUseAutoCare, while Home Zip and RunLog are
                ' always hidden if they fall within the checked range.
                Me.DataGridViewParameters.Columns.Item(GridColumn).Visible = modInstanceSettings.gUseAutoCare
            End If
            If GridColumn = "Home Zip" Then
                Me.DataGridViewParameters.Columns.Item(GridColumn).Visible = False
            End If
            If GridColumn = "Nxt-Serv" Then
                Me.DataGridViewParameters.Columns.Item(GridColumn).Visible = modInstanceSettings.gUseAutoCare
            End If
            If GridColumn = "AC Exists" Then
                Me.DataGridViewParameters.Columns.Item(GridColumn).Visible = modInstanceSettings.gUseAutoCare
            End If
            If GridColumn = "RunLog" Then
                Me.DataGridViewParameters.Columns.Item(GridColumn).Visible = False
            End If
        Next

    End Sub

    Private Sub DataGridViewParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewParameters.Click
        '
        'For activation through the button column
        '
        Dim MyRows As DataGridViewRow = DataGridViewParameters.CurrentRow
        ' The current row is passed where event args would normally go.
        ExpandCollapseAll_Click(Me, CType(MyRows, DataGridViewRow))
    End Sub

    Private Sub DataGridViewParameters_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewParameters.DoubleClick
        ' The profile is saved before Save_Click runs.
        btnSaveProfile_Click(Me, Nothing)
        Save_Click(Me, Nothing)
    End Sub

    Private Sub DataGridViewParameters_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridViewParameters.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Suppressing the key press stops the grid's default Enter handling before the
                ' where clause is applied.
                e.SuppressKeyPress = True
                btnApplyWhere_Click(Me, Nothing)
        End Select
    End Sub

End Class
