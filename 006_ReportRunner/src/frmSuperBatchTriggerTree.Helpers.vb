' The super-batch trigger tree's names its code uses. The tree follows a batch's follow-up batches: the batch run next
' after a good run (IfGoodRunTriggerThisBatch) or a bad run (IfBadRunTriggerThisBatch) of the batch's own settings
' (<batch>.ini). The modes are the ones its openers pass: the scheduler's "Trigger-Only" (frmScheduler.TaskCalendar.vb) follows
' the good chain, "ScheduleTrigger" / "BadScheduleTrigger" the good / bad chain.
Imports System.IO

Partial Class frmSuperBatchTriggerTree

    Private Const gc_strSUPER_BATCH_MODE_MASTER As String = "Trigger-Only"
    Private Const gc_strSUPER_BATCH_MODE_SPECIFIC_SUBSCRIBERS As String = "ScheduleTrigger"
    Private Const gc_strSUPER_BATCH_BAD_MODE_MASTER As String = "Bad-Trigger-Only"
    Private Const gc_strSUPER_BATCH_BAD_MODE_SPECIFIC_SUBSCRIBERS As String = "BadScheduleTrigger"
    Private Const gc_strGOOD As String = "GOOD"
    Private Const gc_strBAD As String = "BAD"
    Private Const gc_lSYSTEM_IMAGE_INDEX_GOOD As Integer = 0
    Private Const gc_lSYSTEM_IMAGE_INDEX_BAD As Integer = 1
    Private Const gc_strDIR_TEMP As String = "Temp"
    Private Const gc_strNOTHING As String = ""

    ''' <summary>The node pictures: a good run and a bad run.</summary>
    Private NotInheritable Class jnMain
        Friend Shared ReadOnly Property jnSystemImagesLarge As ImageList
            Get
                Dim images As New ImageList() With {.ImageSize = New Size(32, 32)}
                images.Images.Add(SystemIcons.Information.ToBitmap())
                images.Images.Add(SystemIcons.Error.ToBitmap())
                Return images
            End Get
        End Property
    End Class

    Private NotInheritable Class jnCom
        Friend Shared ReadOnly Property jnGetAppDataPath As String
            Get
                Return My.Application.gAppDataFolder
            End Get
        End Property
    End Class

    Private NotInheritable Class jnData
        Friend Shared ReadOnly gc_strBACK_SLASH As String = Path.DirectorySeparatorChar
        Friend Shared Function jnFileNameWithoutExtension(ByVal strFile As String) As String
            Return Path.GetFileNameWithoutExtension(strFile)
        End Function
    End Class

    Private NotInheritable Class GC_jnEX
        Friend Shared Sub jnLogEvent(ByVal strMessage As String)
            ReportRunner.jnJNRRLogFileUpdate(strMessage)
        End Sub
    End Class

    Private NotInheritable Class jnTreeSuperBatchSplitterAndSorter
        ''' <summary>The batch run after a good (GOOD) or bad (BAD) run of the batch ("" when none or missing); a name
        ''' without a folder is looked for beside the batch.</summary>
        Friend Shared Function jnGetNextXmlParentNode(ByVal strBatchFile As String, ByVal strWorkPath As String, ByVal strGoodOrBad As String) As String
            Dim strIni As String = Path.ChangeExtension(strBatchFile, ".ini")
            If Not File.Exists(strIni) Then Return ""
            Dim strKey As String = If(strGoodOrBad = gc_strBAD, "IfBadRunTriggerThisBatch", "IfGoodRunTriggerThisBatch")
            Dim strNext As String = jnGetIniString(File.ReadAllText(strIni).Replace(vbCr, ""), strKey, "")
            If strNext = "" Then Return ""
            If Not Path.IsPathRooted(strNext) Then strNext = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(strBatchFile)), strNext)
            Return If(File.Exists(strNext), strNext, "")
        End Function
    End Class

End Class
