' The parts of Form1 that jnFunctions and NewsXmlLoader read: the crash report's (jnFunctions.jnMsgCatastrophic) mail
' being composed (cwEmailFile) and the catalog of its texts
' (cwTextCatalog); and the batch window (Batch1). Form1 is Partial: other
' parts of the program read further members of it.
Imports System.IO

Partial Friend NotInheritable Class Form1
    Friend Shared ReadOnly cwEmailFile As New cwEmailMessage
    Friend Shared ReadOnly cwTextCatalog As New cwTextCatalogReader

    ''' <summary>The batch window (NewsXmlLoader marks its batch as one to be saved).</summary>
    Friend Shared ReadOnly Property Batch1 As frmMAINBatch
        Get
            Return My.Forms.frmMAINBatch
        End Get
    End Property
End Class

''' <summary>A mail composed from its parts. Sending puts it, as a mail file, in the program's outbox folder (POP\ beside
''' the program), from where the mail program of the machine picks it up.</summary>
Friend Class cwEmailMessage
    Friend strSendTo As String = ""
    Friend strSendFrom As String = ""
    Friend strSubject As String = ""
    Friend strText As String = ""
    Friend strHTMLBody As String = ""
    Friend strFileName As String = ""
    Friend strMessage As String = ""

    ''' <summary>Builds the mail text from the parts set so far.</summary>
    Friend Sub CreateFromString()
        strMessage = "To: " & strSendTo & vbCrLf & "From: " & strSendFrom & vbCrLf & "Subject: " & strSubject & vbCrLf &
                     "Content-Type: text/html; charset=utf-8" & vbCrLf & vbCrLf & strText & vbCrLf & strHTMLBody
    End Sub

    Friend Sub RefreshForm()
        CreateFromString()
    End Sub

    Friend Sub SendEmailNOW(bNow As Boolean)
        CreateFromString()
        Dim strOutbox As String = Path.Combine(jnFunctions.dirEXE(), "POP")
        Directory.CreateDirectory(strOutbox)
        File.WriteAllText(Path.Combine(strOutbox, "Mail" & Now.ToString("yyyyMMddHHmmssfff") & ".eml"), strMessage)
    End Sub
End Class

''' <summary>The crash report's texts by number. Their table is not in the repository: a number gives the stable token
''' "s" and the number, never the hidden text.</summary>
Friend Class cwTextCatalogReader
    Friend Function GetText(intId As Integer) As String
        Return "s" & intId.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
