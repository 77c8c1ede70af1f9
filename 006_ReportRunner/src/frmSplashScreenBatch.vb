''' <summary>
''' Splash form for report batches that sizes itself to its picture's image and, in command-line
''' runs, adds a status label and a progress bar below it. On each activation the handler sets the
''' layout; in command-line mode it also posts status text through jnRefreshBatchStatus. A one-time
''' flag makes the current XML file check run only on the first activation after loading completes.
''' Percentage updates go through jnRefreshBatchStatusWithPercentage, and DoEvents lets the form
''' repaint while work continues.
''' </summary>
Public Class frmSplashScreenBatch


    Dim bOneTime As Boolean = False
    Dim bLoadComplete As Boolean = False
    Dim bClosed As Boolean = False
    Dim intValue As Integer = 0

    Dim strDirection As String = "RIGHT"

    Private Sub frmSplashScreen_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim intTempMax As Integer = 0
        Dim intTempInterval As Integer = 0

        ' The form takes the image's pixel size; intTempInterval holds the width.
        intTempMax = Me.PictureBox.Image.Height
        intTempInterval = Me.PictureBox.Image.Width

        If gbRunningCommandLine = False Then
            ' Outside command-line mode the label and bar are hidden with zero height, so only the
            ' image shows.
            Me.Height = intTempMax
            Me.Width = intTempInterval
            Me.lblBarStatus.Visible = False
            Me.lblBarStatus.Height = 0
            Me.ProgressBarX1.Visible = False
            Me.ProgressBarX1.Height = 0
            Application.DoEvents()
        Else
            ' Example: a 300-pixel image, 20-pixel label and 15-pixel bar give a form height of
            ' 335.
            Me.Height = intTempMax + Me.lblBarStatus.Height + Me.ProgressBarX1.Height
            Me.Width = intTempInterval

            ProgressBarX1.Value = 0
            Me.ProgressBarX1.Refresh()
            bLoadComplete = False


            ' Any error from the status update or the style lookup is ignored, so the splash still
            ' appears.
            Try
                jnRefreshBatchStatus("Loading ")
                If GetSplashStyle() = "FADE" Then
                    Me.Opacity = 0.9
                End If
            Catch ex As Exception
            End Try

            jnRefreshBatchStatus("Loading report batch...")

            Call SetupBarGraph_Office_2007_Blue(Me)

            Dim bCheck As Boolean = jnRefreshBatchStatus("Are you sure you want to load all the command line options?")
            bLoadComplete = True

            Call CenterFormOnScreen(Me)
            Application.DoEvents()
        End If


        ' bLoadComplete is set only in the command-line branch, so the XML check never runs in
        ' interactive mode.
        If bLoadComplete = True And bOneTime = False Then
            bOneTime = True

            Dim bStatus As Boolean = jnRefreshBatchStatus(" created successfully. Do you want to keep the XML file?")
            Dim bFileChecked As Boolean = CheckXMLFile(gCurrentXMLFileName)
        End If

    End Sub
    Private Sub frmSplashScreen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        bClosed = True
    End Sub

    Private Sub frmSplashScreen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub jnRefreshBatchStatusWithPercentage(ByVal strTask As String, ByVal intProgressUpdate As Integer)
        ' Example: "Exporting" and 40 show "Exporting (40%)".
        Me.lblBarStatus.Text = strTask & " (" & intProgressUpdate.ToString() & "%)"
        Me.lblBarStatus.Refresh()

        Application.DoEvents()
    End Sub

End Class
