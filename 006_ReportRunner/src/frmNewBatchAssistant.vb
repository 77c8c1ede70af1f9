''' <summary>
''' Works as a modal step whose result the caller reads after it closes: the Cancel and Next buttons
''' store their choice in strLastButton and then close the form. The help labels pass fixed pages to
''' BatchEXEWarning, and loading the form resets a flag on frmObject(Me).
''' </summary>
Public Class frmNewBatchAssistant
    ''' <summary>
    ''' Stays empty if the form is closed without Cancel or Next.
    ''' </summary>
    Public strLastButton As String = ""

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        strLastButton = "Cancel"
        Me.Close()
    End Sub

    Private Sub JnButtonNext_Click(sender As Object, e As EventArgs) Handles JnButtonNext.Click
        strLastButton = "Next"
        Me.Close()
    End Sub

    Private Sub LabelXNormalBatchVideo_Click(sender As Object, e As EventArgs) Handles LabelXNormalBatchVideo.Click
        ' Passes the same page as LabelX1.
        BatchEXEWarning("http://licensing.vendor.example/brief_clips/video_normal_vs_bursting_batches.htm")
    End Sub

    Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
        BatchEXEWarning("http://licensing.vendor.example/brief_clips/video_normal_vs_bursting_batches.htm")
    End Sub


    Private Sub frmNewBatchAssistant_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sets the flag back to 0 each time the form loads.
        frmObject(Me).bThisIsAPDFBoardBatch = 0
    End Sub

    Private Sub LabelXPDFBoardCom_Click(sender As Object, e As EventArgs) Handles LabelXPDFBoardCom.Click
        BatchEXEWarning("http://licensing.vendor.example/brief_clips/video_pdf_board.htm")
    End Sub
End Class
