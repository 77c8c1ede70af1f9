Imports System.Net.Mail



Imports Microsoft.Win32

Imports CrystalDecisions.Shared

Imports CrystalDecisions.CrystalReports.Engine

Imports System.Drawing.Printing



Imports System.IO.Directory


Imports CrystalDecisions.ReportAppServer

Imports LogicNP.FolderView

Imports LogicNP.FileView

Imports LogicNP.ShComboBox

Imports LogicNP.ShellObjects

Imports DevComponents.DotNetBar


Imports jnWindowsControlsLibrary46



Imports System.Data.Common

Imports System.DirectoryServices.AccountManagement
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web
Imports Singletons

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    ''' <summary>
    ''' Applies the saved title, event features, style and colour to this window. Colour components
    ''' are written back when none are stored yet.
    ''' </summary>
    Private Sub jnLoadStyleSettings()

        InstanceHolder02311.Invoke(Me, SingletonHolder13914.AppendMessage(SelfHolder0773.FormatValues(InstanceHolder1208.Current().gProductName), StringResources.GetString(203749), SingletonHolder1082.Execute(StringResources.GetString(188841), InstanceHolder13722.Invoke(InstanceHolder1202.Invoke(AudioBuilder.Invoke(InstanceHolder1208.Current()))), SingletonHolder135.Invoke(InstanceHolder1202.Invoke(AudioBuilder.Invoke(InstanceHolder1208.Current())))), StringResources.GetString(162088)))

        Dim sTitlebarText As String = Holder1332.BuildPath(InstanceHolder1208.Current().gProductName, StringResources.GetString(203754), SingletonHolder1082.Execute(StringResources.GetString(188841), InstanceHolder13722.Invoke(InstanceHolder1202.Invoke(AudioBuilder.Invoke(InstanceHolder1208.Current()))), SingletonHolder135.Invoke(InstanceHolder1202.Invoke(AudioBuilder.Invoke(InstanceHolder1208.Current())))))

        ' The developer part is added only when gDeveloperAuthorized is set and the check on the
        ' built title meets the threshold. Otherwise the title stays as built above.
        If InstanceHolder1208.Current().gDeveloperAuthorized Then
            If Sentinel121.Invoke(sTitlebarText) >= IntConstants.GetFlag(112008) Then

                Dim sDeveloper As String = InstanceHolder0734.Execute()
                sTitlebarText = SelfHolder1352.Format(sTitlebarText, Holder1332.BuildPath(StringResources.GetString(203761), sDeveloper, StringResources.GetString(8566)), "")
            End If

        End If

        SettingsApplier.Invoke(ThemeCache.Invoke(Me), sTitlebarText)

        ' The same string is both the default for a missing key and the value compared against. A
        ' missing key therefore counts as unchanged and leaves the mail feature alone. The licence
        ' flag must also be set.
        If SelfHolder0193.Compare(IniReader.Execute(InstanceHolder06410.Build(SingletonHolder0373.Invoke(Marker093.Execute()), StringResources.GetString(664)), StringResources.GetString(5960), StringResources.GetString(457769), StringResources.GetString(5832)), StringResources.GetString(5832), IntConstants.GetFlag(112012) <> 0) <> 0 Then
            If InstanceHolder1208.Current().gMailEventsAuthorized Then
                InstanceHolder1206.Invoke(InstanceHolder0313.Invoke(Me), IntConstants.GetFlag(112016) <> 0)
            End If
        End If

        ' One setting gates both file and SQL events. Each still needs its own licence flag, so
        ' either one can stay hidden while the other shows.
        If SelfHolder0193.Compare(IniReader.Execute(InstanceHolder06410.Build(SingletonHolder0373.Invoke(Marker093.Execute()), StringResources.GetString(664)), StringResources.GetString(5960), StringResources.GetString(457808), StringResources.GetString(5832)), StringResources.GetString(5832), IntConstants.GetFlag(112020) <> 0) <> 0 Then
            If InstanceHolder1208.Current().gFileEventsAuthorized Then
                InstanceHolder1206.Invoke(ZinniaProvider.Invoke(Me), IntConstants.GetFlag(112024) <> 0)
            End If
            If InstanceHolder1208.Current().gSQLEventsAuthorized Then
                InstanceHolder1206.Invoke(FileFactory.Invoke(Me), IntConstants.GetFlag(112028) <> 0)
            End If
        End If

        ' The stored style is the combo index saved in SliderItem1_ValueChanged. A value matching
        ' the marker string takes a fixed index instead of being parsed.
        Dim sStyle As String = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203795))
        If SelfHolder0193.Compare(sStyle, StringResources.GetString(573), IntConstants.GetFlag(112032) <> 0) = 0 Then
            InstanceHolder1237.Invoke(SingletonMarker126.Invoke(Me), IntConstants.GetFlag(112036))
        Else
            InstanceHolder1237.Invoke(SingletonMarker126.Invoke(Me), InstanceHolder0587.Execute(sStyle))
        End If

        ' When no alpha is stored, the default colour is applied and its four components are
        ' saved. The next start then takes the else branch.
        Dim sAlpha As String = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203806))
        If SelfHolder0193.Compare(sAlpha, StringResources.GetString(573), IntConstants.GetFlag(112040) <> 0) = 0 Then
            SelfHolder0583.Invoke(SelfHolder0172.Invoke(Me), DefaultHolder014.Execute())
            SingletonMarker027.Execute(StringResources.GetString(203772), StringResources.GetString(203806), SingletonHolder14210.Execute(Holder135.Execute(InstanceHolder0256.Invoke(SelfHolder0172.Invoke(Me)))))
            SingletonMarker027.Execute(StringResources.GetString(203772), StringResources.GetString(203819), SingletonHolder14210.Execute(Deodar.Execute(InstanceHolder0256.Invoke(SelfHolder0172.Invoke(Me)))))
            SingletonMarker027.Execute(StringResources.GetString(203772), StringResources.GetString(203832), SingletonHolder14210.Execute(InstanceHolder153.Execute(InstanceHolder0256.Invoke(SelfHolder0172.Invoke(Me)))))
            SingletonMarker027.Execute(StringResources.GetString(203772), StringResources.GetString(203845), SingletonHolder14210.Execute(AudioAdapter.Execute(InstanceHolder0256.Invoke(SelfHolder0172.Invoke(Me)))))
        Else
            sAlpha = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203806))
            Dim sRed As String = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203819))
            Dim sGreen As String = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203832))
            Dim sBlue As String = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203845))
            ' The keys are read here in the same alpha, red, green, blue order as they are written
            ' above. Changing one pairing without the other swaps channels.
            SelfHolder0583.Invoke(SelfHolder0172.Invoke(Me), Dogwood.Execute(InstanceHolder0587.Execute(sAlpha), InstanceHolder0587.Execute(sRed), InstanceHolder0587.Execute(sGreen), InstanceHolder0587.Execute(sBlue)))
        End If

        Holder0833.Execute(Me)

        ' Hiding happens after the stored style and colour are applied, so saved choices still
        ' take effect when customization is hidden.
        If bHideStyleAndColorCustomization Then
            InstanceHolder082.Execute(Me)
        End If
    End Sub

    Private Sub SliderItem1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SliderItemBatch.ValueChanged
        ' While the window is first loading, setting the index from saved settings raises this
        ' event. Exiting here avoids saving back the value just read.
        If InstanceHolder1208.Current().gbInitialStartup Then Exit Sub
        Try

            Dim sValue As String = StringResources.GetString(203858)
            Dim i As Integer = ComboBoxSelectedIndexReader.Invoke(SingletonMarker126.Invoke(Me))
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(sValue, SingletonHolder0122.Execute(i)))

            i = ComboBoxSelectedIndexReader.Invoke(SingletonMarker126.Invoke(Me))

            ' The index is offset by a constant before matching. Any result outside 0 to 12 falls
            ' through to the Case Else style.
            Select Case i - IntConstants.GetFlag(112044)
                Case 0
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112048), DevComponents.DotNetBar.eStyle))
                Case 1
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112052), DevComponents.DotNetBar.eStyle))
                Case 2
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112056), DevComponents.DotNetBar.eStyle))
                Case 3
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112060), DevComponents.DotNetBar.eStyle))
                Case 4
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112064), DevComponents.DotNetBar.eStyle))
                Case 5
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112068), DevComponents.DotNetBar.eStyle))
                Case 6
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112072), DevComponents.DotNetBar.eStyle))
                Case 7
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112076), DevComponents.DotNetBar.eStyle))
                Case 8
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112080), DevComponents.DotNetBar.eStyle))
                Case 9
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112084), DevComponents.DotNetBar.eStyle))
                Case 10
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112088), DevComponents.DotNetBar.eStyle))
                Case 11
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112092), DevComponents.DotNetBar.eStyle))
                Case 12
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112096), DevComponents.DotNetBar.eStyle))
                Case Else
                    InstanceHolder13923.Invoke(SelfHolder0172.Invoke(Me), CType(IntConstants.GetFlag(112100), DevComponents.DotNetBar.eStyle))
            End Select

            Dim bValue As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(203891))

        Catch ex As Exception
            Dim being As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(203938), Bryony.GetMessage(ex)))
        End Try

        ' The selected index itself is stored, not the style, because jnLoadStyleSettings parses
        ' this value back into the same control.
        SingletonMarker027.Execute(StringResources.GetString(203772), StringResources.GetString(203795), HollowGlyph.Execute(ComboBoxSelectedIndexReader.Invoke(SingletonMarker126.Invoke(Me))))

        Holder0833.Execute(Me)

    End Sub

    Private Sub ColorPickerDropDown1_PopupOpen(sender As Object, e As PopupOpenEventArgs) Handles ColorPickerDropDownBatch.PopupOpen
        ' The drop-down opens on the same colour whose components are saved at startup.
        SingletonHolder0099.Invoke(SingletonHolder0625.Invoke(Me), InstanceHolder0256.Invoke(SelfHolder0172.Invoke(Me)))
    End Sub
End Class
