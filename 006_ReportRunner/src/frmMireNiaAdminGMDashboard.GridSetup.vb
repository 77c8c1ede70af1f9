' Sets up the dashboard's two grids and the form's window behaviour. Each initializer looks up one
' column by name, sets its button look if it has one, and attaches a BeforeCellPaint handler; a
' column that is absent or of another type is skipped. The two status handlers compare a row's
' last-output time with the two numeric thresholds to colour its cell red, goldenrod or white. On
' red they also add the row's session ID to a semicolon-separated list and raise the alert flag.
' The cancel handler stops batch posting, closes the form and refreshes the settings form.
Imports Report_Runner.DynamicClassImporter
Imports adminFunctions = Report_Runner.AdminFunctions
Imports systemFunctions = Report_Runner.SystemFunctions

Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

    'NEED THESE AS TH95 UTILIZES CONTROLS THROUGH THREADS
    Private Sub X1_Initialize()
        'IF FIX ZOOM, THE WINDOW GOES TO SMALL PANEL
        Me.SetDoubleBuffered
        Me.MaximizeThisWindow
        Me.CenterWindowInMiddleOfTheScreen

        'MANAGE THE CLOSE EVENT AND PEXDB SHUTDOWN
        Me.UpdateThisFormNameOnTitleBar
        Me.ManageFormClosing
        Me.EnableCtrlMinusToZoomWindow
    End Sub

    Private Sub X1ProgressBatch_Initialize()
        'THIS IS NEEDED TO SHOW THE COLOR OF THE PROGRESSBAR
        Dim pb As DevComponents.DotNetBar.Controls.DataGridViewProgressBarXColumn = TryCast(Me.BuilderGrids2.Columns.Item("wrmBatchProgress"), DevComponents.DotNetBar.Controls.DataGridViewProgressBarXColumn)

        ' The TryCast result is Nothing when the column is missing or is not a progress bar
        ' column, so no handler is attached then.
        If pb IsNot Nothing Then
            AddHandler pb.BeforeCellPaint, AddressOf Me.X1ProgressBatch_BeforeCellPaint
        End If
    End Sub

    Private Sub X1ProgressBatch_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

    End Sub

    Private Sub X1LogFileViewer_Initialize()
        Dim pa As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(Me.BuilderGrids1.Columns.Item("LogFile"), DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)
        If pa IsNot Nothing Then
            ' Not 0 is the integer -1, which converts to True for this Boolean property.
            pa.ShowText = Not 0
            pa.ButtonColor = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
            pa.Text = Not 0
            AddHandler pa.BeforeCellPaint, AddressOf Me.X1LogFileViewer_BeforeCellPaint
        End If
    End Sub

    Private Sub X1LogFileViewer_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

        Dim buttonColumn As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(sender, DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)
        If buttonColumn IsNot Nothing Then
            ' Text is set on the column rather than the cell, so every button in the column shows
            ' the same caption.
            buttonColumn.Text = "VIEWLOG"
        End If

    End Sub

    Private Sub X1StatusViewer_Initialize()
        Dim lb As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn = TryCast(Me.BuilderGrids1.Columns.Item("Status"), DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn)
        If lb IsNot Nothing Then
            AddHandler lb.BeforeCellPaint, AddressOf Me.X1StatusViewer_BeforeCellPaint
        End If
    End Sub

    Private Sub X1StatusViewer_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

        Dim labelColumn As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn = TryCast(sender, DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn)
        If labelColumn IsNot Nothing Then

            'LETS PARSE OUT THE LOGFILE, FINDING THE DATE AND TIME, AND SEE HOW FAR NEW DATE AND TIME IS FROM THE LOG FILE TIME
            Dim LogFileDate As Date = CDate(Me.BuilderGrids1.Rows.Item(e.RowIndex).Cells.Item("LastOutput").Value)
            Dim elapsed As TimeSpan = Now.Subtract(LogFileDate)
            ' Floor drops the fraction, so 90.7 seconds counts as 90; a last-output time in the
            ' future gives a negative count.
            Dim SecondsBetweenLastOutputAndNow As Long = CLng(Math.Floor(elapsed.TotalSeconds))

            ' The stuck threshold is tested before the overdue one, so a row past both turns red;
            ' with overdue 300 and stuck 900, 1000 seconds is red, 500 is goldenrod and 100 is
            ' white.
            If SecondsBetweenLastOutputAndNow >= Me.rnSecondsTheJobIsOverdueAndStuck.Value Then
                labelColumn.CellStyles.BackColor = System.Drawing.Color.Red

                Dim el As String = CStr(Me.BuilderGrids1.Rows.Item(e.RowIndex).Cells.Item("SessionID").Value)

                ' The list is shared by both grids, so a session is flagged for an alert only
                ' once, whichever grid paints it first. The check matches whole IDs between
                ' semicolons, so an ID already in the list is not added again.
                If Not (";" & strSessionIDsAlerted & ";").Contains(";" & el & ";") Then
                    ' This file only ever sets the flag and never clears it.
                    bSendAnAlert = Not 0
                    ' Each ID is appended with a leading semicolon, so after "A" the list is ";A",
                    ' and the wrapped check searches ";;A;" for ";A;".
                    strSessionIDsAlerted &= ";" & el

                End If
            ElseIf SecondsBetweenLastOutputAndNow >= Me.rnSecondsTheJobIsOverdue.Value Then
                labelColumn.CellStyles.BackColor = System.Drawing.Color.Goldenrod
            Else
                ' The colour is set on the shared column style on every paint, so each branch must
                ' assign a colour or the previous row's colour would carry over.
                labelColumn.CellStyles.BackColor = System.Drawing.Color.White
            End If

        End If

    End Sub

    Private Sub X1LogFileBatch_Initialize()
        Dim bb As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(Me.BuilderGrids2.Columns.Item("LogFileBatch"), DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)
        If bb IsNot Nothing Then
            bb.ShowText = Not 0
            bb.ButtonColor = DevComponents.DotNetBar.eButtonColor.VS2010
            bb.Text = Not 0
            ' Same setup as the log file column on the first grid, but on the batch grid with a
            ' different button colour.
            AddHandler bb.BeforeCellPaint, AddressOf X1LogFileBatch_BeforeCellPaint
        End If
    End Sub

    Private Sub X1LogFileBatch_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

        Dim buttonColumn As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(sender, DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)

        If buttonColumn IsNot Nothing Then
            ' The caption is set again on every paint, which replaces the value assigned when the
            ' column was set up.
            buttonColumn.Text = "VIEWLOG"
        End If

    End Sub

    'THIS IS NEEDED TO MAKE THE BUTTON A LINK TO OPEN THE ACTIVITY TREE
    Private Sub X1TriggerTreeBatch_Initialize()
        ' The trigger tree column is set up the same way as the log columns, and its handler also
        ' shows VIEWLOG.
        Dim bb As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(Me.BuilderGrids2.Columns.Item("TriggerTreeBatch"), DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)
        If bb IsNot Nothing Then
            bb.ShowText = Not 0
            bb.ButtonColor = DevComponents.DotNetBar.eButtonColor.Magenta
            bb.Text = Not 0
            AddHandler bb.BeforeCellPaint, AddressOf X1TriggerTreeBatch_BeforeCellPaint
        End If
    End Sub

    Private Sub X1TriggerTreeBatch_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

        Dim buttonColumn As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn = TryCast(sender, DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn)

        If buttonColumn IsNot Nothing Then
            buttonColumn.Text = "VIEWLOG"
        End If

    End Sub

    Private Sub X1StatusBatch_Initialize()
        Dim lb As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn = TryCast(Me.BuilderGrids2.Columns.Item("StatusBatch"), DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn)
        If lb IsNot Nothing Then
            AddHandler lb.BeforeCellPaint, AddressOf Me.X1StatusBatch_BeforeCellPaint
        End If
    End Sub

    Private Sub X1StatusBatch_BeforeCellPaint(sender As Object, e As DevComponents.DotNetBar.Controls.BeforeCellPaintEventArgs)

        Dim labelColumn As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn = TryCast(sender, DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn)
        If labelColumn IsNot Nothing Then

            'LETS PARSE OUT THE LOGFILE, FINDING THE DATE AND TIME, AND SEE HOW FAR NEW DATE AND TIME IS FROM THE LOG FILE TIME
            Dim LogFileDate As Date = CDate(Me.BuilderGrids2.Rows.Item(e.RowIndex).Cells.Item("LastOutputBatch").Value)


            Dim elapsed As TimeSpan = Now.Subtract(LogFileDate)
            Dim SecondsBetweenLastOutputAndNow As Long = CLng(Math.Floor(elapsed.TotalSeconds))

            If SecondsBetweenLastOutputAndNow >= Me.rnSecondsTheJobIsOverdueAndStuck.Value Then
                labelColumn.CellStyles.BackColor = System.Drawing.Color.Red

                Dim el As String = CStr(Me.BuilderGrids2.Rows.Item(e.RowIndex).Cells.Item("SessionID").Value)

                ' Because both grids write to this same list, a session already flagged from the
                ' first grid is not flagged again here.
                If Not (";" & strSessionIDsAlerted & ";").Contains(";" & el & ";") Then
                    bSendAnAlert = Not 0
                    strSessionIDsAlerted &= ";" & el


                End If
            ElseIf SecondsBetweenLastOutputAndNow >= Me.rnSecondsTheJobIsOverdue.Value Then
                labelColumn.CellStyles.BackColor = System.Drawing.Color.Goldenrod
            Else
                labelColumn.CellStyles.BackColor = System.Drawing.Color.White
            End If

        End If

    End Sub

    Private Sub JnButtonCancel_Click(sender As System.Object, e As System.EventArgs)
        ' Not 0 passes True; batch posting is stopped before the form is closed.
        systemFunctions.ShutOffTheBatchPosting(Me, Not 0)
        adminFunctions.CloseThisForm(Me)
        ' The settings form is refreshed after this form has closed.
        frmExtractAdminSettings.UpdateThisForm()
    End Sub
End Class
