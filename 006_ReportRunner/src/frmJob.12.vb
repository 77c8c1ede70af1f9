Imports System.Data.SqlClient

Imports System.Text
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports Newtonsoft.Json
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32.TaskScheduler 'Required for jobscheduler
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "EventHandlers"

    ''' <summary>
    ''' Rebuilds the job options each time the destination changes. It first resets shared controls,
    ''' then applies the layout for the chosen destination, and refuses destinations that
    ''' gBatchLicenseEdition or gIsSMSAuthorized do not allow.
    ''' </summary>
    Private Sub ComboBoxDestination_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDestination.SelectedValueChanged
        Sentinel70.Apply(InstanceHolder0246.GetControl(Me), IntConstants.GetFlag(107808) <> 0)
        ControlEnabler2.Apply(SharedHolder0163.GetControl(Me), IntConstants.GetFlag(107812) <> 0)
        ControlEnabler2.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(107816) <> 0)
        ControlEnabler2.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(107820) <> 0)
        If SingletonHolder079.GetIndex(SharedHolder0163.GetControl(Me)) > IntConstants.GetFlag(107824) Then
            ' The format name is built into a value whose type name is compared. Only a match with
            ' the expected string, together with the destination test below, changes
            ' SharedHolder0163.
            If Sentinel85.AreEqual(StringResources.GetString(432693), Marker0202.GetTypeName(InstanceHolder01320.Invoke(InstanceHolder06410.Build(ReportRunner.jnCrystalFormatTypes(SingletonHolder079.GetIndex(SharedHolder0163.GetControl(Me))).Name, StringResources.GetString(214256)), IntConstants.GetFlag(107828)))) Then
                If SelfHolder0193.Compare(SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), StringResources.GetString(418604), IntConstants.GetFlag(107832) <> 0) <> 0 Then
                    InstanceHolder00615.Apply(SharedHolder0163.GetControl(Me), StringResources.GetString(214276))
                End If
            End If
        End If
        Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(107836) <> 0)
        Sentinel70.Apply(SingletonHolder0396.GetControl(Me), IntConstants.GetFlag(107840) <> 0)
        Sentinel70.Apply(Holder147.GetControl(Me), IntConstants.GetFlag(107844) <> 0)
        Sentinel70.Apply(Token027.GetControl(Me), IntConstants.GetFlag(107848) <> 0)
        Sentinel70.Apply(InstanceHolder11220.GetControl(Me), IntConstants.GetFlag(107852) <> 0)
        Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
        InstanceHolder12018.Apply(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(107856))
        Holder063.Apply(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(107860))
        InstanceHolder118.SetItemCount(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(107864))
        InstanceHolder12018.Apply(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(107868))
        Holder063.Apply(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(107872))
        InstanceHolder118.SetItemCount(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(107876))

        Dim strDestination As String = SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me))
        ' The first matching comparison wins, so the order of these tests decides which branch
        ' handles a value.
        If SelfHolder0193.Compare(strDestination, StringResources.GetString(420692), IntConstants.GetFlag(107880) <> 0) = 0 Then
            If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder1208.Current().gBatchLicenseEdition), StringResources.GetString(253323), IntConstants.GetFlag(107884) <> 0) = 0 Then
                SingletonHolder10611.Show(StringResources.GetString(435044))
                InstanceHolder12221.Apply(SingletonHolder0247.GetControl(Me), IntConstants.GetFlag(107888))
                Exit Sub
            End If
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(107892) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(107896) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(107900) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(107904) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(107908) <> 0)
            InstanceHolder12221.Apply(SharedHolder0163.GetControl(Me), IntConstants.GetFlag(107912))
            ControlEnabler2.Apply(SharedHolder0163.GetControl(Me), IntConstants.GetFlag(107916) <> 0)
            ' The item is added only when the destination differs from the remembered one.
            ' Reselecting the same destination leaves InstanceHolder0805 untouched.
            If SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(107920) <> 0) <> 0 Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), StringResources.GetString(435139))
            End If
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(107924) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435158))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(107928) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(107932) <> 0)
            InstanceHolder00414.Apply(SharedHolder055.GetControl(Me), CType(IntConstants.GetFlag(107936), CheckState))
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(107940) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(107944) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(107948) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(107952) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(420425), IntConstants.GetFlag(107956) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(107960) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(107964) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(107968) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(107972) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ' On a real change of destination, an empty item is added and EventRelay is raised.
            ' When the destination is unchanged, neither happens.
            If SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(107976) <> 0) <> 0 Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), "")
                EventRelay.Raise(Me, Me, Nothing)
            End If
            ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(107980) <> 0)
            ControlEnabler2.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(107984) <> 0)
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(107988) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(412345))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(107992) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(107996) <> 0)
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108000) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108004) <> 0)
            ' This branch alone shows or hides InstanceHolder14711 from the selected template's
            ' bShowInstanceButton. The other branches use a fixed flag.
            If InstanceHolder1128.GetItem(InstanceHolder00315.GetTemplateListBox()).bShowInstanceButton Then
                Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108008) <> 0)
            Else
                Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108012) <> 0)
            End If
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108016) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(418604), IntConstants.GetFlag(108020) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108024) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108028) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108032) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108036) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108040) <> 0)
            ' This call runs before the change check and the item additions below, so anything it
            ' sets on the form is in place first.
            SingletonMarker046.Apply(Me)
            If (CLng(SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(108044) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108048)) And &HFFFFFFFFL) And If(Sentinel85.AreEqual(Marker0202.GetTypeName(SharePointCookie), Marker0202.GetTypeByName(StringResources.GetString(420752))), 1, 0) = IntConstants.GetFlag(108052) Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), "")
            End If
            ' Or is not OrElse, so GetItem on the template list box runs even when the length test
            ' alone is already true. Any failure there surfaces even if the first operand decides
            ' the result.
            If SharedHolder079.GetLength(Kauri.Convert(strBurstRSFile)) > IntConstants.GetFlag(108056) Or InstanceHolder1128.GetItem(InstanceHolder00315.GetTemplateListBox()).intOption = IntConstants.GetFlag(108060) Then
                ' The intOption test picks which of two items goes into InstanceHolder0805, then
                ' both paths apply the same three enable calls below.
                If InstanceHolder1128.GetItem(InstanceHolder00315.GetTemplateListBox()).intOption = IntConstants.GetFlag(108064) Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), StringResources.GetString(435258))
                Else
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), StringResources.GetString(435351))
                End If
                ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108068) <> 0)
                ControlEnabler2.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108072) <> 0)
                ControlEnabler2.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108076) <> 0)
            Else
                ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108080) <> 0)
            End If
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108084) <> 0)
            ' The formatted result is compared with an empty string. An empty result selects one
            ' caption for InstanceHolder02220, and anything else selects the other.
            If SelfHolder0193.Compare(SelfHolder1352.Format(SelfHolder0773.FormatValues(InstanceHolder242.Combine(StringResources.GetString(7014), StringResources.GetString(435460))), StringResources.GetString(573), ""), "", IntConstants.GetFlag(108088) <> 0) = 0 Then
                Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435509))
            Else
                Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435588))
            End If
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108092) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108096) <> 0)
            InstanceHolder00414.Apply(SharedHolder055.GetControl(Me), CType(IntConstants.GetFlag(108100), CheckState))
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108104) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108108) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108112) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108116) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(420752), IntConstants.GetFlag(108120) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108124) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108128) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108132) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108136) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            If (CLng(SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(108140) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108144)) And &HFFFFFFFFL) And If(Sentinel85.AreEqual(Marker0202.GetTypeName(SharePointCookie), Marker0202.GetTypeByName(StringResources.GetString(420752))), 1, 0) = IntConstants.GetFlag(108148) Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), "")
            End If
            If SharedHolder079.GetLength(Kauri.Convert(strBurstRSFile)) > IntConstants.GetFlag(108152) Or InstanceHolder1128.GetItem(InstanceHolder00315.GetTemplateListBox()).intOption = IntConstants.GetFlag(108156) Then
                If InstanceHolder1128.GetItem(InstanceHolder00315.GetTemplateListBox()).intOption = IntConstants.GetFlag(108160) Then
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), StringResources.GetString(435258))
                Else
                    SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), StringResources.GetString(435351))
                End If
                ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108164) <> 0)
                ControlEnabler2.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108168) <> 0)
                ControlEnabler2.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108172) <> 0)
            Else
                ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108176) <> 0)
            End If
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108180) <> 0)
            If SelfHolder0193.Compare(SelfHolder1352.Format(SelfHolder0773.FormatValues(InstanceHolder242.Combine(StringResources.GetString(7014), StringResources.GetString(435460))), StringResources.GetString(573), ""), "", IntConstants.GetFlag(108184) <> 0) = 0 Then
                Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435509))
            Else
                Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435588))
            End If
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108188) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108192) <> 0)
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108196) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108200) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108204) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108208) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(113550), IntConstants.GetFlag(108212) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108216) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108220) <> 0)
            ' This branch and the next two set their own texts on the same four controls, so
            ' switching between them always overwrites the previous texts.
            InstanceHolder12419.Apply(SingletonHolder0688.GetControl(Me), StringResources.GetString(435665))
            InstanceHolder12419.Apply(SelfHolder0742.GetControl(Me), StringResources.GetString(435698))
            InstanceHolder12419.Apply(SingletonHolder1223.GetControl(Me), StringResources.GetString(5666))
            InstanceHolder12419.Apply(Token027.GetControl(Me), StringResources.GetString(9164))
            InstanceHolder118.SetItemCount(InstanceHolder13217.GetControl(Me), IntConstants.GetFlag(108224))
            Sentinel70.Apply(SingletonHolder0585.GetControl(Me), IntConstants.GetFlag(108228) <> 0)
            Sentinel70.Apply(SentinelPlume.GetControl(Me), IntConstants.GetFlag(108232) <> 0)
            InstanceHolder12419.Apply(SentinelPlume.GetControl(Me), InstanceHolder03216.GetText(Me))
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108236) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            InstanceHolder13117.Apply(SharedHolder033.GetControl(Me), StringResources.GetString(435717))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108240) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108244) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435752))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108248) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108252) <> 0)
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108256) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108260) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108264) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108268) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(418450), IntConstants.GetFlag(108272) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108276) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108280) <> 0)
            InstanceHolder12419.Apply(SingletonHolder0688.GetControl(Me), StringResources.GetString(435829))
            InstanceHolder12419.Apply(SelfHolder0742.GetControl(Me), StringResources.GetString(435846))
            InstanceHolder12419.Apply(SingletonHolder1223.GetControl(Me), StringResources.GetString(5666))
            InstanceHolder12419.Apply(Token027.GetControl(Me), StringResources.GetString(9164))
            InstanceHolder118.SetItemCount(InstanceHolder13217.GetControl(Me), IntConstants.GetFlag(108284))
            Sentinel70.Apply(SingletonHolder0585.GetControl(Me), IntConstants.GetFlag(108288) <> 0)
            Sentinel70.Apply(SentinelPlume.GetControl(Me), IntConstants.GetFlag(108292) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108296) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            InstanceHolder13117.Apply(SharedHolder033.GetControl(Me), StringResources.GetString(435869))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108300) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108304) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435918))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108308) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108312) <> 0)
            ' Unlike the other branches, when the count does not match, this adds a value built
            ' from the resource string and the current item count of Marker103.
            If Not Sentinel85.AreEqual(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245))) Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), InstanceHolder06410.Build(StringResources.GetString(435245), SelfHolder0502.CountItems(Marker103.GetControl(Me))))
            End If
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108316) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108320) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108324) <> 0)
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(418471), IntConstants.GetFlag(108328) <> 0) = 0 Then
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108332) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108336) <> 0)
            InstanceHolder12419.Apply(SingletonHolder0688.GetControl(Me), StringResources.GetString(436009))
            InstanceHolder12419.Apply(SelfHolder0742.GetControl(Me), StringResources.GetString(436018))
            InstanceHolder12419.Apply(SingletonHolder1223.GetControl(Me), StringResources.GetString(332229))
            InstanceHolder12419.Apply(Token027.GetControl(Me), StringResources.GetString(436029))
            InstanceHolder118.SetItemCount(InstanceHolder13217.GetControl(Me), IntConstants.GetFlag(108340))
            Sentinel70.Apply(SingletonHolder0585.GetControl(Me), IntConstants.GetFlag(108344) <> 0)
            Sentinel70.Apply(SentinelPlume.GetControl(Me), IntConstants.GetFlag(108348) <> 0)
            Sentinel70.Apply(Token027.GetControl(Me), IntConstants.GetFlag(108352) <> 0)
            Sentinel70.Apply(InstanceHolder11220.GetControl(Me), IntConstants.GetFlag(108356) <> 0)
            InstanceHolder12018.Apply(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(108360))
            Holder063.Apply(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(108364))
            InstanceHolder118.SetItemCount(SingletonHolder01611.GetControl(Me), IntConstants.GetFlag(108368))
            InstanceHolder12018.Apply(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(108372))
            Holder063.Apply(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(108376))
            InstanceHolder118.SetItemCount(InstanceHolder00112.GetControl(Me), IntConstants.GetFlag(108380))
            Sentinel70.Apply(SingletonHolder0396.GetControl(Me), IntConstants.GetFlag(108384) <> 0)
            Sentinel70.Apply(Holder147.GetControl(Me), IntConstants.GetFlag(108388) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108392) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            InstanceHolder13117.Apply(SharedHolder033.GetControl(Me), StringResources.GetString(435869))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108396) <> 0)
            Holder063.Apply(SharedHolder033.GetControl(Me), iButtonSaveFTPTwitterButtonStart)
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108400) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(435918))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108404) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108408) <> 0)
            If Not Sentinel85.AreEqual(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245))) Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), InstanceHolder06410.Build(StringResources.GetString(435245), SelfHolder0502.CountItems(Marker103.GetControl(Me))))
            End If
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108412) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108416) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108420) <> 0)
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(420707), IntConstants.GetFlag(108424) <> 0) = 0 Then
            ' This destination is always refused. The combo is set back and the remembered value
            ' is not updated.
            SingletonHolder10611.Show(StringResources.GetString(436046))
            InstanceHolder12221.Apply(SingletonHolder0247.GetControl(Me), IntConstants.GetFlag(108428))
            Exit Sub
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(7886), IntConstants.GetFlag(108432) <> 0) = 0 Then
            ' Two gates are checked in order: gBatchLicenseEdition first, then gIsSMSAuthorized.
            ' When both fail, only the first message is shown.
            If Not Sentinel85.AreEqual(Marker0202.GetTypeByName(StringResources.GetString(436192)), Marker0202.GetTypeName(InstanceHolder1208.Current().gBatchLicenseEdition)) Then
                SingletonHolder10611.Show(StringResources.GetString(436227))
                InstanceHolder12221.Apply(SingletonHolder0247.GetControl(Me), IntConstants.GetFlag(108436))
                Exit Sub
            End If
            If Not InstanceHolder1208.Current().gIsSMSAuthorized Then
                SingletonHolder10611.Show(StringResources.GetString(436591))
                InstanceHolder12221.Apply(SingletonHolder0247.GetControl(Me), IntConstants.GetFlag(108440))
                Exit Sub
            End If
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108444) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108448) <> 0)
            Sentinel70.Apply(SingletonHolder02013.GetControl(Me), IntConstants.GetFlag(108452) <> 0)
            Sentinel70.Apply(InstanceHolder69.GetControl(Me), Marker120.GetState(SingletonHolder02013.GetControl(Me)))
            Sentinel70.Apply(SharedHolder033.GetControl(Me), IntConstants.GetFlag(108456) <> 0)
            InstanceHolder12221.Apply(SharedHolder0163.GetControl(Me), IntConstants.GetFlag(108460))
            ControlEnabler2.Apply(SharedHolder0163.GetControl(Me), IntConstants.GetFlag(108464) <> 0)
            ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108468) <> 0)
            If (CLng(SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(108472) <> 0)) And &HFFFFFFFFL) > (CLng(IntConstants.GetFlag(108476)) And &HFFFFFFFFL) And If(Sentinel85.AreEqual(Marker0202.GetTypeName(SharePointCookie), Marker0202.GetTypeByName(StringResources.GetString(7886))), 1, 0) = IntConstants.GetFlag(108480) Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), "")
            End If
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108484) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(436971))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108488) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108492) <> 0)
            InstanceHolder00414.Apply(SharedHolder055.GetControl(Me), CType(IntConstants.GetFlag(108496), CheckState))
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108500) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108504) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108508) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108512) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        ElseIf SelfHolder0193.Compare(strDestination, StringResources.GetString(420975), IntConstants.GetFlag(108516) <> 0) = 0 Then
            EventRelay.Raise(Me, Me, Nothing)
        Else
            ' This branch covers every destination not matched above, including an empty
            ' selection.
            ControlEnabler2.Apply(InstanceHolder0805.GetControl(Me), IntConstants.GetFlag(108520) <> 0)
            Sentinel70.Apply(SingletonHolder38.GetControl(Me), IntConstants.GetFlag(108524) <> 0)
            Sentinel70.Apply(SingletonHolder1275.GetControl(Me), IntConstants.GetFlag(108528) <> 0)
            ' The empty item is added only when the destination changed from the remembered one.
            If SelfHolder0193.Compare(SharePointCookie, SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), IntConstants.GetFlag(108532) <> 0) <> 0 Then
                SingletonHolder05112.AddItem(InstanceHolder0805.GetControl(Me), "")
            End If
            ControlEnabler2.Apply(InstanceHolder02220.GetControl(Me), IntConstants.GetFlag(108536) <> 0)
            Marker0342.Apply(InstanceHolder02220.GetControl(Me), StringResources.GetString(412345))
            Sentinel70.Apply(SelfHolder045.GetControl(Me), IntConstants.GetFlag(108540) <> 0)
            Sentinel70.Apply(Holder0842.GetControl(Me), IntConstants.GetFlag(108544) <> 0)
            ControlEnabler2.Apply(SharedHolder055.GetControl(Me), IntConstants.GetFlag(108548) <> 0)
            ControlEnabler2.Apply(InstanceHolder0829.GetControl(Me), IntConstants.GetFlag(108552) <> 0)
            Sentinel70.Apply(InstanceHolder14711.GetControl(Me), IntConstants.GetFlag(108556) <> 0)
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0502.CountItems(Marker103.GetControl(Me))), Marker0202.GetTypeByName(StringResources.GetString(435245)), IntConstants.GetFlag(108560) <> 0) = 0 Then
                SingletonHolder05112.AddItem(Marker103.GetControl(Me), "")
            End If
        End If

        ' Record the destination after the branch has run, so the next change can compare against
        ' it through SharePointCookie. Every early Exit Sub above skips this line, so a rejected
        ' choice never becomes the remembered value.
        SharePointCookie = SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me))
    End Sub

#End Region
End Class
