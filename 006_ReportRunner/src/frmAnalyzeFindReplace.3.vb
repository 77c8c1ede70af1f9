Imports Singletons

Partial Public Class frmAnalyzeFindReplace
  Inherits DevComponents.DotNetBar.Office2007Form

  Private Sub JnButtonFind_Click(sender As Object, e As EventArgs)

    ' Both guards exit before bCancelButtonPressed is set and before the two ArrayLists are
    ' cleared, so a rejected click leaves that state as it was.
    If Not SelfHolder115.Exists(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder0837.Run(Me)))) Then
      SingletonHolder10611.Execute(Holder1332.BuildPath(StringResources.GetString(210757), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder0837.Run(Me))), StringResources.GetString(3880)))
      Exit Sub
    End If

    ' An empty value here ends the click with a message and then a call on that same control,
    ' before any search work starts.
    If SelfHolder0193.Compare(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(SingletonHolder0928.Run(Me))), "", IntConstants.GetFlag(82032) <> 0) = 0 Then
      SingletonHolder10611.Execute(StringResources.GetString(343112))
      InstanceHolder1188.Run(SingletonHolder0928.Run(Me))
      Exit Sub
    End If

    ' This must be set before any loading starts, because jnLoadFilesArray exits at its first
    ' check while the flag is true.
    ReportRunner.bCancelButtonPressed = (IntConstants.GetFlag(82036) <> 0)

    StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()).bShowCancelButton = (IntConstants.GetFlag(82040) <> 0)

    Yarrow.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()), RouteTable.Run(YewSlot.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()))))

    Marker1352.Run(YewSlot.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(112346))

    SentinelHolder091.Run(YewSlot.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(112346))

    SingletonHolder0297.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()))

    Sentinel146.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()), (IntConstants.GetFlag(82044) <> 0))

    ' jnLoadFilesArray walks aArrayListOfBatchXMLFiles, so entries left from an earlier click
    ' would be loaded again unless cleared here.
    SentinelHolder101.ClearList(aArrayListOfBatchXMLFiles)
    SentinelHolder101.ClearList(aArrayListOfFilesToSearch)

    ' Runs on the same object that jnReset_frmAnalyzeFindReplace acts on first.
    SelfHolder100.Run(InstanceHolder0683.Run(SharedHolder0852.Run(Me)))

    InstanceHolder01713.Run(InstanceHolder1208.Current())

    If InstanceHolder10412.Run(SingletonHolder0579.Run(Me)) Then
      Guava.Execute(Me, StringResources.GetString(4030), StringResources.GetString(4030))
    End If
    If InstanceHolder10412.Run(SharedHolder013.Run(Me)) Then
      Guava.Execute(Me, StringResources.GetString(6699), StringResources.GetString(4030))
    End If
    If InstanceHolder10412.Run(InstanceHolder0176.Run(Me)) Then
      Guava.Execute(Me, StringResources.GetString(9812), StringResources.GetString(4030))
    End If
    If InstanceHolder10412.Run(Holder1093.Run(Me)) Then
      Guava.Execute(Me, StringResources.GetString(343235), StringResources.GetString(4030))
    End If
    ' This option passes the type that jnLoadFoundFileListIfStringFound takes as a complete file
    ' name rather than combining it with the name.
    If InstanceHolder10412.Run(SingletonHolder12114.Run(Me)) Then
      Guava.Execute(Me, StringResources.GetString(226583), StringResources.GetString(56818))
    End If

    Holder011.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()))

    Marker030.DisposeList(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox()))

    ' A cancelled run shows neither result message and leaves the controls as they are.
    If Not ReportRunner.bCancelButtonPressed Then
      If SelfReferenceHolder122.Run(InstanceHolder0683.Run(SharedHolder0852.Run(Me))) > IntConstants.GetFlag(82048) Then
        ControlEnabler2.Run(SingletonHolder0928.Run(Me), IntConstants.GetFlag(82052) <> 0)
        ControlEnabler2.Run(SingletonHolder10212.Run(Me), IntConstants.GetFlag(82056) <> 0)
        ControlEnabler2.Run(SingletonHolder0579.Run(Me), IntConstants.GetFlag(82060) <> 0)
        ControlEnabler2.Run(SharedHolder013.Run(Me), IntConstants.GetFlag(82064) <> 0)
        ControlEnabler2.Run(InstanceHolder0176.Run(Me), IntConstants.GetFlag(82068) <> 0)
        ControlEnabler2.Run(Holder1093.Run(Me), IntConstants.GetFlag(82072) <> 0)
        ControlEnabler2.Run(SingletonHolder12114.Run(Me), IntConstants.GetFlag(82076) <> 0)
        ControlEnabler2.Run(InstanceHolder09511.Run(Me), IntConstants.GetFlag(82080) <> 0)
        ControlEnabler2.Run(InstanceHolder09912.Run(Me), IntConstants.GetFlag(82084) <> 0)
        SingletonHolder10611.Execute(Holder1332.BuildPath(StringResources.GetString(343258), SingletonHolder0122.Execute(SelfReferenceHolder122.Run(InstanceHolder0683.Run(SharedHolder0852.Run(Me)))), StringResources.GetString(343281)))
        InstanceHolder1188.Run(InstanceHolder09912.Run(Me))
        Exit Sub
      End If
      SingletonHolder10611.Execute(StringResources.GetString(343669))
    End If

  End Sub

  Friend Sub jnLoadFilesArray(ByVal strType As String, ByVal strExtensionToScanFirst As String)

    ' Cancel is checked once after the scan call and again before each file, so a cancel keeps the
    ' files already loaded and skips the rest.
    Sentinel342.Run(NovaSlot.Execute(), SelfHolder0502.CountItems(InstanceHolder0837.Run(Me)), aArrayListOfBatchXMLFiles, strExtensionToScanFirst)
    If ReportRunner.bCancelButtonPressed Then
      SingletonHolder10611.Execute(StringResources.GetString(343758))
      Exit Sub
    End If

    Marker1352.Run(YewSlot.Run(StaticHolder099.Run(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(343793))

    Dim iLoadThis As Integer
    For iLoadThis = IntConstants.GetFlag(82092) To (SelfHolder136.Count2(aArrayListOfBatchXMLFiles) - IntConstants.GetFlag(82088)) Step IntConstants.GetFlag(82096)
      If ReportRunner.bCancelButtonPressed Then
        SingletonHolder10611.Execute(StringResources.GetString(343758))
        Exit Sub
      End If

      InstanceHolder13415.Execute(Me, _
                                  Token132.ToText(SingletonHolder1388.GetItem(aArrayListOfBatchXMLFiles, iLoadThis)), _
                                  strType)
    Next
  End Sub

  Friend Sub jnLoadFoundFileListIfStringFound(ByVal strFileNameToSearch As String, ByVal strType As String)
    Dim strForConstructedLongFileName As String = ""
    Dim strFileTitle As String
    Dim iLoc1 As Integer
    Dim aItem() As String
    Dim lviFound As ListViewItem
    ' For this type the name is used as given, after the GetTypeName check on it; any other type
    ' builds the name from the file name, resource 110892 and the type.
    If SelfHolder0193.Compare(strType, StringResources.GetString(226583), IntConstants.GetFlag(82100) <> 0) = 0 Then
      Dim strFileCheck As String = Marker0202.GetTypeName(StaticHolder0522.Execute(strFileNameToSearch))
      If Sentinel85.AreEqual(StringResources.GetString(343818), strFileCheck) Then Exit Sub
      strForConstructedLongFileName = strFileNameToSearch
    Else
      strForConstructedLongFileName = SelfHolder1352.Format(strFileNameToSearch, StringResources.GetString(110892), strType)
    End If
    strFileTitle = Birch.Execute(strForConstructedLongFileName)
    iLoc1 = IntConstants.GetFlag(82104)
    ' The other branch applies GetTypeName to both the title and the search text, so both sides
    ' get the same transform before the search.
    If SelfReferenceHolder129.Run(SingletonHolder0506.Run(Me)) = IntConstants.GetFlag(82108) Then
      iLoc1 = InstanceHolder0355.Execute(strFileTitle, SelfHolder0773.FormatValues(SelfHolder0502.CountItems(SingletonHolder0928.Run(Me))))
    Else
      iLoc1 = InstanceHolder0355.Execute(Marker0202.GetTypeName(strFileTitle), Marker0202.GetTypeName(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(SingletonHolder0928.Run(Me)))))
    End If

    ' For this type, a positive hit is replaced by a constant when the title search for resource
    ' 112561 returns 0.
    If SelfHolder0193.Compare(Marker0202.GetTypeName(strType), StringResources.GetString(110892), IntConstants.GetFlag(82112) <> 0) = IntConstants.GetFlag(82116) And iLoc1 > IntConstants.GetFlag(82120) Then
      If InstanceHolder0355.Execute(strFileTitle, StringResources.GetString(112561)) = 0 Then iLoc1 = IntConstants.GetFlag(82124)
    End If

    ReDim aItem(IntConstants.GetFlag(82128) - 1)
    ' Nothing is added to the list unless iLoc1 is above this limit.
    If (iLoc1 > IntConstants.GetFlag(82132)) Then

      aItem(IntConstants.GetFlag(82136)) = strForConstructedLongFileName
      aItem(IntConstants.GetFlag(82140)) = SingletonHolder0122.Execute(iLoc1)

      lviFound = Holder0454.Execute(aItem)
      ' The item is paired with the name as passed in, which differs from the first column
      ' whenever the type was appended.
      Saffron.Run(lviFound, strFileNameToSearch)

      SingletonHolder013.Run(InstanceHolder0683.Run(SharedHolder0852.Run(Me)), lviFound)
    End If
    ' Runs whether or not a match was added.
    InstanceHolder01713.Run(InstanceHolder1208.Current())
  End Sub

  Private Sub TextBoxFileName_DoubleClick(sender As Object, e As EventArgs)
    ' The box is changed, the form call made and the text cleared only when this check passes.
    If SingletonHolder08411.Run(InstanceHolder0837.Run(Me)) Then
      InstanceHolder0974.Run(InstanceHolder0837.Run(Me), IntConstants.GetFlag(82144) <> 0)
      Holder0684.Execute(Me, IntConstants.GetFlag(82148) <> 0)
      SingletonHolder05112.AddItem(InstanceHolder0837.Run(Me), "")
      SingletonHolder10611.Execute(StringResources.GetString(344050))
    End If
  End Sub

  ''' <summary>
  ''' Control states are reset every time; the search and replace values and the last option are
  ''' cleared only when bClearSearchReplace is true.
  ''' </summary>
  Friend Sub jnReset_frmAnalyzeFindReplace(ByVal bClearSearchReplace As Boolean)

    SelfHolder100.Run(InstanceHolder0683.Run(SharedHolder0852.Run(Me)))

    ControlEnabler2.Run(SingletonHolder0928.Run(Me), IntConstants.GetFlag(82152) <> 0)
    ControlEnabler2.Run(SingletonHolder10212.Run(Me), IntConstants.GetFlag(82156) <> 0)
    ControlEnabler2.Run(SingletonHolder0579.Run(Me), IntConstants.GetFlag(82160) <> 0)
    ControlEnabler2.Run(SharedHolder013.Run(Me), IntConstants.GetFlag(82164) <> 0)
    ControlEnabler2.Run(InstanceHolder0176.Run(Me), IntConstants.GetFlag(82168) <> 0)
    ControlEnabler2.Run(Holder1093.Run(Me), IntConstants.GetFlag(82172) <> 0)
    ControlEnabler2.Run(SingletonHolder12114.Run(Me), IntConstants.GetFlag(82176) <> 0)

    If (bClearSearchReplace) Then
      SingletonHolder05112.AddItem(SingletonHolder0928.Run(Me), "")
      SingletonHolder05112.AddItem(InstanceHolder09912.Run(Me), "")
      ProgressTracker.Apply(SingletonHolder12114.Run(Me), IntConstants.GetFlag(82180) <> 0)
    End If

    InstanceHolder00414.Apply(SingletonHolder0506.Run(Me), IntConstants.GetFlag(82184))
    ControlEnabler2.Run(InstanceHolder09511.Run(Me), IntConstants.GetFlag(82188) <> 0)
    ControlEnabler2.Run(InstanceHolder09912.Run(Me), IntConstants.GetFlag(82192) <> 0)

  End Sub
End Class
