Imports CrystalDecisions.CrystalReports.Engine
Imports Singletons

Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Handles closing the viewer. Placement and zoom are saved only for user-initiated closes. Any
    ''' other close is cancelled unless bCloseButtonPressed is already True.
    ''' </summary>
    Private Sub frmCrystalViewer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If e.CloseReason = CloseReason.UserClosing Then
                SelfReferenceHolder70.Log(StringResources.GetString(525207))
                ScriptProvider.Invoke(Me)
                Sentinel70.Invoke(Me, IntConstants.GetFlag(128928) <> 0)
                InstanceHolder01713.Execute(InstanceHolder1208.Current())

                If SingletonHolder07411.Invoke(Me) = IntConstants.GetFlag(128932) Then
                    SingletonHolder1349.Invoke(InstanceHolder0473.Invoke(PipeMarker.Execute(Me)),
                                               StringResources.GetString(240495),
                                               StringResources.GetString(525236))
                ElseIf SingletonHolder07411.Invoke(Me) = 0 Then
                    ' Saves the live zoom only if it changed. Otherwise it saves intZoomValueSaved
                    ' again, so an untouched zoom keeps its stored value.
                    If bZoomValueChanged Then
                        ' Five values are joined with the same separator: four taken from the
                        ' form, including its height, and the zoom last. Readers of this entry
                        ' depend on that order.
                        SingletonHolder1349.Invoke(InstanceHolder0473.Invoke(PipeMarker.Execute(Me)),
                                                   StringResources.GetString(240495),
                                                   SharedHolder107.Invoke(New String() {
                                                       SingletonHolder0122.Invoke(InstanceHolder0774.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SentinelYew.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SingletonHolder12010.GetHeight(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SingletonHolder099.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(intZoomValue)}))
                    Else
                        SingletonHolder1349.Invoke(InstanceHolder0473.Invoke(PipeMarker.Execute(Me)),
                                                   StringResources.GetString(240495),
                                                   SharedHolder107.Invoke(New String() {
                                                       SingletonHolder0122.Invoke(InstanceHolder0774.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SentinelYew.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SingletonHolder12010.GetHeight(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(SingletonHolder099.Invoke(Me)),
                                                       StringResources.GetString(15098),
                                                       SingletonHolder0122.Invoke(intZoomValueSaved)}))
                    End If
                End If

                ' This line is reached only if every step above succeeds. If one throws, the catch
                ' below sets the flag for a user close, so the window still closes.
                bCloseButtonPressed = True
            End If
        Catch ex As Exception
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(525255), Bryony.GetMessage(ex)))
            If e.CloseReason = CloseReason.UserClosing Then bCloseButtonPressed = True
        End Try

        ' This also cancels closes from other sources, such as code or shutdown, unless
        ' bCloseButtonPressed was set beforehand.
        If bCloseButtonPressed = False Then
            e.Cancel = True
            Exit Sub
        End If

        ' By this point the close is approved. Errors here are only logged and never cancel it.
        Try
            SelfReferenceHolder70.Log(StringResources.GetString(525354))
            Dim rptObject As ReportDocument = Nothing

            If SelfHolder0193.Compare(InstanceHolder242.Combine(StringResources.GetString(40386), StringResources.GetString(525399)),
                                      StringResources.GetString(5832),
                                      IntConstants.GetFlag(129024) <> 0) <> 0 Then
                SelfReferenceHolder70.Log(StringResources.GetString(525406))
                rptObject = InstanceHolder07011.Invoke()
                SelfReferenceHolder70.Log(StringResources.GetString(525445))
                ' CType throws if ReportSource is not a ReportDocument. The catch below logs it,
                ' and the report is then not released.
                rptObject = CType(CrystalReportViewer1.ReportSource, ReportDocument)
                SelfReferenceHolder70.Log(StringResources.GetString(525482))
                Holder1143.Execute(rptObject)

                ' Disposal needs this setting and the one checked above. With only the first set,
                ' the report is handed to Holder1143 but not disposed.
                If SelfHolder0193.Compare(InstanceHolder242.Combine(StringResources.GetString(40386), StringResources.GetString(525523)),
                                          StringResources.GetString(5832),
                                          IntConstants.GetFlag(129028) <> 0) <> 0 Then
                    SelfReferenceHolder70.Log(StringResources.GetString(525530))
                    Marker030.DisposeList(rptObject)
                Else
                    SelfReferenceHolder70.Log(StringResources.GetString(525575))
                End If

                SelfReferenceHolder70.Log(StringResources.GetString(525650))
            Else
                SelfReferenceHolder70.Log(StringResources.GetString(525713))
            End If

            SelfReferenceHolder70.Log(StringResources.GetString(525784))
        Catch ex As Exception
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(525831), Bryony.GetMessage(ex)))
        End Try

    End Sub
End Class
