''' <summary>
''' Shows a splash form sized to its picture and runs clsMarsData.DataItem.InitializeProcess on the
''' first activation only, with bOneTime guarding repeats. If gbRunningCommandLine is false, the
''' status label and progress bar are hidden and collapsed. Otherwise they stay visible below the
''' image and the bar shows 30. Each activation closes the form once
''' ReportRunner.bPassedBatchIsComplete is set, and bClosed, set on FormClosed, stops a second
''' close. Cancel clears gbAuthenticated before closing.
''' </summary>
Public Class frmSplashScreenDocumentor

    Dim bOneTime As Boolean = True
    Dim bLoadComplete As Boolean = False
    Dim bClosed As Boolean = False

    Private Sub frmSplashScreen_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim h As Integer = Me.PictureBox.Image.Height
        Dim w As Integer = Me.PictureBox.Image.Width

        If clsMarsData.DataItem.gbRunningCommandLine = False Then
            Me.Height = h
            Me.Width = w
            Me.lblBarStatus.Visible = False
            Me.lblBarStatus.Height = 0
            Me.ProgressBarX1.Visible = False
            Me.ProgressBarX1.Height = 0

            If Me.bOneTime = True Then
                clsMarsData.DataItem.InitializeProcess()
                Me.bOneTime = False
            End If
        Else
            ' The form grows by the label and bar heights so both fit below the image, for example
            ' 300 + 20 + 25 = 345.
            Me.Height = h + Me.lblBarStatus.Height + Me.ProgressBarX1.Height
            Me.Width = w

            Me.ProgressBarX1.Value = 30
            Me.ProgressBarX1.Refresh()

            Me.bLoadComplete = True
            Me.Refresh()
            Me.Update()
            If Me.bOneTime = True Then
                clsMarsData.DataItem.InitializeProcess()
            End If
        End If

        ' This clears bOneTime for the command-line branch, where bLoadComplete was just set.
        If (Me.bLoadComplete = True And Me.bOneTime = True) Then
            Me.bOneTime = False
        End If

        If ReportRunner.bPassedBatchIsComplete = True AndAlso Me.bClosed = False Then
            Me.Close()
        End If

    End Sub

    Private Sub frmSplashScreen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.bClosed = True
    End Sub

    Private Sub frmSplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ButtonEnterpriseLogon_Click(sender As Object, e As EventArgs) Handles ButtonEnterpriseLogon.Click

    End Sub

    Private Sub ButtonCancelQuit_Click(sender As Object, e As EventArgs) Handles ButtonCancelQuit.Click

        clsMarsData.DataItem.gbAuthenticated = False

        Me.Close()

    End Sub

End Class
