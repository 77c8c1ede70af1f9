''' <summary>
''' Splash form that recenters itself on the screen each time it is activated and offers two ways
''' out. Signing on shows the status label, runs the jobs, then quits. Cancelling quits at once.
''' Both paths end in the shared exit routine, which restores the user view, sets the scheduler's
''' exit flag and ends the application.
''' </summary>
Public Class frmSplashScreenViewerOptionalLogin

    Private Sub frmSplashScreenViewerOptionalLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim intX As Integer
        Dim intY As Integer

        ' A 1920-wide screen and a 400-wide form give 960 - 200 = 760; the Double result is
        ' rounded into the Integer.
        intX = (My.Computer.Screen.Bounds.Size.Width / 2) - (Me.Width / 2)
        intY = (My.Computer.Screen.Bounds.Size.Height / 2) - (Me.Height / 2)

        Me.Left = intX
        Me.Top = intY
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        clsMarsUI.BringToFront(Me)
        clsMarsScheduler.AllowExit = True
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ButtonEnterpriseLogon_Click(sender As Object, e As EventArgs) Handles ButtonSignOn.Click

        Me.DialogResult = DialogResult.OK

        Me.lblStatus.Visible = True
        Me.ButtonSignOn.Enabled = False
        Me.ButtonCancelQuit.Enabled = False
        ' Lets the status label and disabled buttons repaint before DoJobs runs.
        Application.DoEvents()

        DoJobs()

        DoExitandClose()

    End Sub

    Private Sub ButtonCancelQuit_Click(sender As Object, e As EventArgs) Handles ButtonCancelQuit.Click
        DoExitandClose()
    End Sub


    Private Sub DoExitandClose()
        Call clsMarsUI.MainUI.RestoreUserView(Me)

        clsMarsScheduler.AllowExit = True

        Application.Exit()
    End Sub
End Class
