' Shows a chain of batch jobs as a tree. On load, a root "good" node is added and jnAddNodes is
' called. jnAddNodes asks jnGetNextNode for the next batch file after the current one and appends
' a child node under the previous node, repeating until no next file is found. Two counters shared
' across all calls cap how many good and bad nodes are added. Callers set strStartingBatchXML and
' strMode before the form loads, and the track bar controls zoom.
Imports DevComponents.DotNetBar

Public Class frmSuperBatchTriggerTree

    Inherits DevComponents.DotNetBar.Office2007Form
    Friend strStartingBatchXML As String = ""
    ''' <summary>
    ''' Upper limit on good nodes for the whole tree. Each added good node lowers it by one and
    ''' nothing resets it, so it is shared by every recursive call.
    ''' </summary>
    Friend lCounterGood As Long = 250000
    Friend lCounterBad As Long = 250000
    ''' <summary>
    ''' Passed unchanged down the recursion. The two master and specific-subscriber modes follow
    ''' good links, and the two bad modes follow bad links.
    ''' </summary>
    Friend strMode As String = gc_strSUPER_BATCH_MODE_MASTER
    Private Sub frmSuperBatchTriggerTree_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim jnTreeViewNode As DevComponents.Tree.Node
        Dim jnTreeNodeReturn As Integer
        TreeGX1.Nodes.Clear()
        TreeGX1.ConnectNodesWithLines = False
        TreeGX1.NodesConnector.LineColor = Color.White

        jnTreeViewNode = New DevComponents.Tree.Node
        jnTreeViewNode.Image = jnMain.jnSystemImagesLarge.Images(gc_lSYSTEM_IMAGE_INDEX_GOOD)
        jnTreeViewNode.Text = gc_strGOOD
        jnTreeViewNode.NodeSize = New Size(50, 65)
        jnTreeViewNode.ImageAlignment = eImageAlignment.Near
        jnTreeNodeReturn = TreeGX1.Nodes.Add(jnTreeViewNode)
        ' The root uses the good image and text whatever strMode is, so in a bad mode the bad
        ' chain hangs under a node labelled good.
        jnAddNodes(strStartingBatchXML, jnTreeViewNode, strMode)
        ' Starts the zoom slider at the node spacing. If this changes the value, ValueChanged sets
        ' the zoom to spacing / 10.
        TrackBar1.Value = TreeGX1.NodeSpacing
        If ((lCounterGood < 5000) Or (lCounterBad < 5500)) And (strMode = gc_strSUPER_BATCH_MODE_MASTER) Then
            Exit Sub
        Else

        End If

    End Sub
    ''' <summary>
    ''' Each call adds at most one good and one bad child to parentNodeIn and then recurses into
    ''' each added child. Each branch therefore grows as a single chain, one level deeper per call.
    ''' </summary>
    Private Sub jnAddNodes(strBatchXMLFileNameIn As String, parentNodeIn As DevComponents.Tree.Node, strAllGoodOrBad As String)
        Dim strPreviousXMLFileName As String = ""
        Dim strPreviousBADXMLFileName As String = ""

        Dim childNodeGood As DevComponents.Tree.Node = Nothing
        Dim childNodeBad As DevComponents.Tree.Node = Nothing
        Dim jnReturnNodeGood As Integer
        Dim jnReturnNodeBad As Integer

        Dim strFullPathFileNameReturnGOOD As String = ""
        Dim strFullPathFileNameReturnBad As String = ""

        strPreviousXMLFileName = strBatchXMLFileNameIn

        If (strAllGoodOrBad = gc_strSUPER_BATCH_MODE_MASTER) Or (strAllGoodOrBad = gc_strSUPER_BATCH_MODE_SPECIFIC_SUBSCRIBERS) Then
            strFullPathFileNameReturnGOOD = jnGetNextNode(strPreviousXMLFileName, gc_strGOOD)
            ' A child is added only when a next file exists and the counter is still positive.
            If (strFullPathFileNameReturnGOOD <> "") And (lCounterGood > 0) Then
                Dim jnTreeViewNode As New DevComponents.Tree.Node
                jnTreeViewNode.Image = jnMain.jnSystemImagesLarge.Images(gc_lSYSTEM_IMAGE_INDEX_GOOD)
                jnTreeViewNode.NodeSize = New Size(50, 65)
                jnTreeViewNode.Text = gc_strGOOD
                jnTreeViewNode.ImageAlignment = eImageAlignment.Near
                jnReturnNodeGood = parentNodeIn.Nodes.Add(jnTreeViewNode)
                childNodeGood = jnTreeViewNode
                strPreviousXMLFileName = strFullPathFileNameReturnGOOD
                lCounterGood = lCounterGood - 1
            Else
                ' Clearing the result stops the recursion below when the counter is exhausted,
                ' even if a next file was found.
                strFullPathFileNameReturnGOOD = ""
            End If
        End If

        ' The bad lookup starts from the incoming file, not from any good successor found above.
        strPreviousBADXMLFileName = strBatchXMLFileNameIn
        If (strAllGoodOrBad = gc_strSUPER_BATCH_BAD_MODE_MASTER) Or (strAllGoodOrBad = gc_strSUPER_BATCH_BAD_MODE_SPECIFIC_SUBSCRIBERS) Then
            strFullPathFileNameReturnBad = jnGetNextNode(strPreviousBADXMLFileName, gc_strBAD)
            If (strFullPathFileNameReturnBad <> "") And (lCounterBad > 0) Then
                Dim jnTreeViewNode As New DevComponents.Tree.Node
                jnTreeViewNode.Image = jnMain.jnSystemImagesLarge.Images(gc_lSYSTEM_IMAGE_INDEX_BAD)
                jnTreeViewNode.NodeSize = New Size(50, 65)
                jnTreeViewNode.Text = gc_strBAD
                jnTreeViewNode.ImageAlignment = eImageAlignment.Near
                jnReturnNodeBad = parentNodeIn.Nodes.Add(jnTreeViewNode)
                childNodeBad = jnTreeViewNode
                strPreviousBADXMLFileName = strFullPathFileNameReturnBad
                lCounterBad = lCounterBad - 1
            Else
                strFullPathFileNameReturnBad = ""
            End If
        End If

        ' The chain stops when jnGetNextNode returns "", meaning there is no next job or the
        ' lookup failed, or when its counter has run down to 0.
        If strFullPathFileNameReturnGOOD <> "" And lCounterGood > 0 Then

            ' The file just found becomes the new starting point, and its node becomes the parent
            ' for the next link.
            jnAddNodes(strFullPathFileNameReturnGOOD, childNodeGood, strAllGoodOrBad)
        End If

        If strFullPathFileNameReturnBad <> "" And lCounterBad > 0 Then

            jnAddNodes(strFullPathFileNameReturnBad, childNodeBad, strAllGoodOrBad)
        End If
    End Sub

    Private Function jnGetNextNode(strBatchXMLFileName As String, strGoodOrBad As String) As String
        Dim strBatchXMLFileNamereturn As String = ""
        Try
            ' The working folder is the app-data temp folder plus the batch file name without its
            ' extension. For example, Nightly.xml gives a folder ending in \Nightly.
            strBatchXMLFileNamereturn = jnTreeSuperBatchSplitterAndSorter.jnGetNextXmlParentNode(strBatchXMLFileName, (jnCom.jnGetAppDataPath + gc_strDIR_TEMP) + jnData.gc_strBACK_SLASH + jnData.jnFileNameWithoutExtension(strBatchXMLFileName), strGoodOrBad)
            ' The splitter's gc_strNOTHING result is mapped to "", the value jnAddNodes treats as
            ' the end of the chain.
            If strBatchXMLFileNamereturn <> gc_strNOTHING Then
                jnGetNextNode = strBatchXMLFileNamereturn
            Else
                jnGetNextNode = ""
            End If

        Catch ex As Exception
            ' Any exception is logged and ends that branch with "" instead of reaching the form.
            GC_jnEX.jnLogEvent((ex.ToString))
            Return ""
        End Try
        Return jnGetNextNode
    End Function
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        ' Zoom is the slider value divided by 10, so a value of 15 gives a zoom of 1.5.
        TreeGX1.Zoom = CSng(TrackBar1.Value / 10)
    End Sub

    Private Sub JnButtonClose_Click(sender As Object, e As EventArgs) Handles JnButtonClose.Click
        Me.Close()
    End Sub
End Class
