' Loads and saves the batch form's look. jnLoadStyleSettings sets the window and logon-button
' captions and shows event buttons based on an INI file under the common application-data folder
' and the authorization flags. It then restores the style slider index and the picker color from
' stored settings. Moving the slider applies one of fourteen flag-selected eStyle values to the
' color picker, logs the change and writes the slider value back under the setting key the loader
' reads. Both paths end with BatchColorTintApplier.Execute, so the tint is reapplied after a load
' and after a style change.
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
    ''' Must run before the slider handler can save anything useful, since it reads the settings
    ''' that handler writes and fills in a zero color when the stored alpha matches the resource-573
    ''' marker.
    ''' </summary>
    Private Sub jnLoadStyleSettings()

        ' The caption is the trimmed product name, a separator resource and the version formatted
        ' as Major and Minor through a placeholder pattern. For example, version 4.6 gives both
        ' numbers to the pattern from resource 188841.
        Me.Text = Trim(My.Application.gProductName) & StringResources.GetString(203749) & PlaceholderFormatter.Execute(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor) & StringResources.GetString(162088)

        Dim sTitlebarText As String = My.Application.gProductName & StringResources.GetString(203754) & PlaceholderFormatter.Execute(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        ' Only for authorized developers, and only when the text reaches the flag length: the
        ' substring made of a prefix resource, the current Windows user name and a suffix resource
        ' is removed. Replace leaves the text unchanged if that exact substring is absent.
        If My.Application.gDeveloperAuthorized Then
            If Len(sTitlebarText) >= IntConstants.GetFlag(112008) Then

                Dim sDeveloper As String = Environment.UserName
                sTitlebarText = Replace(sTitlebarText, StringResources.GetString(203761) & sDeveloper & StringResources.GetString(8566), "")
            End If

        End If

        Me.ButtonLogon.Text = sTitlebarText

        ' The fourth argument and the comparison value are both resource 5832, so a read that
        ' gives back that default leaves the mail-rules button as it is. Only a different stored
        ' value lets the authorization check change its visibility.
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(5960), StringResources.GetString(457769), StringResources.GetString(5832)), StringResources.GetString(5832), IntConstants.GetFlag(112012) <> 0) <> 0 Then
            If My.Application.gMailEventsAuthorized Then
                Me.ButtonItemMailEventRules.Visible = IntConstants.GetFlag(112016) <> 0
            End If
        End If

        ' The same INI file and section as above, but a different key controls both the file-event
        ' and the SQL-event buttons. Each button also needs its own authorization flag.
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(5960), StringResources.GetString(457808), StringResources.GetString(5832)), StringResources.GetString(5832), IntConstants.GetFlag(112020) <> 0) <> 0 Then
            If My.Application.gFileEventsAuthorized Then
                Me.ButtonItemFileEvents.Visible = IntConstants.GetFlag(112024) <> 0
            End If
            If My.Application.gSQLEventsAuthorized Then
                Me.ButtonItemSQLEvents.Visible = IntConstants.GetFlag(112028) <> 0
            End If
        End If

        ' This key is the one SliderItem1_ValueChanged writes with the slider value, so a saved
        ' setting is normally that number as text. A value equal to resource 573 falls back to the
        ' flag index instead of being converted.
        Dim sStyle As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203795))
        If CompilerServices.Operators.CompareString(sStyle, StringResources.GetString(573), IntConstants.GetFlag(112032) <> 0) = 0 Then
            SelectedIndexSetter.Invoke(BatchStyleSliderAccess.Invoke(Me), IntConstants.GetFlag(112036))
        Else
            SelectedIndexSetter.Invoke(BatchStyleSliderAccess.Invoke(Me), InstanceHolder0587.Execute(sStyle))
        End If

        Dim sAlpha As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806))
        ' On the marker value, Color.Empty is stored component by component. Its A, R, G and B are
        ' all 0, so the four keys are written as "0".
        If CompilerServices.Operators.CompareString(sAlpha, StringResources.GetString(573), IntConstants.GetFlag(112040) <> 0) = 0 Then
            Me.ColorPickerDropDownBatch.SelectedColor = Color.Empty
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806), CStr(Me.ColorPickerDropDownBatch.SelectedColor.A))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203819), CStr(Me.ColorPickerDropDownBatch.SelectedColor.R))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203832), CStr(Me.ColorPickerDropDownBatch.SelectedColor.G))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203845), CStr(Me.ColorPickerDropDownBatch.SelectedColor.B))
        Else
            sAlpha = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203806))
            Dim sRed As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203819))
            Dim sGreen As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203832))
            Dim sBlue As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203845))
            ' CInt fails on non-numeric text, and FromArgb fails on any part outside 0 to 255.
            ' Neither exception is caught here, so a damaged setting stops the rest of this
            ' method.
            Me.ColorPickerDropDownBatch.SelectedColor = Color.FromArgb(CInt(sAlpha), CInt(sRed), CInt(sGreen), CInt(sBlue))
        End If

        ' The tint is applied only after the slider index and the color are both set.
        BatchColorTintApplier.Execute(Me)

        ' Hiding the ribbon group affects only what is visible. The restored style and color above
        ' are still applied.
        If bHideStyleAndColorCustomization Then
            Me.RibbonTabItemGroupStyleandColorCustomization.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The slider value is logged before and after the style is applied. Any exception is logged
    ''' with its message instead of being raised, and the value is then saved and the tint applied
    ''' either way.
    ''' </summary>
    Private Sub SliderItem1_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SliderItemBatch.ValueChanged
        ' While gbInitialStartup is set, nothing is logged, applied or saved. This keeps value
        ' changes made during loading from rewriting the stored setting.
        If My.Application.gbInitialStartup Then Exit Sub
        Try

            Dim sValue As String = StringResources.GetString(203858)
            Dim i As Integer = Me.SliderItemBatch.Value
            ReportRunner.jnJNRRLogFileUpdate(sValue & CStr(i))

            i = Me.SliderItemBatch.Value

            ' The offset flag shifts the slider range so that its lowest expected value maps to
            ' case 0. For example, a value of offset plus 3 selects flag 112060. Any value outside
            ' offset to offset plus 12 takes the Case Else style.
            Select Case i - IntConstants.GetFlag(112044)
                Case 0
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112048), DevComponents.DotNetBar.eStyle))
                Case 1
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112052), DevComponents.DotNetBar.eStyle))
                Case 2
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112056), DevComponents.DotNetBar.eStyle))
                Case 3
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112060), DevComponents.DotNetBar.eStyle))
                Case 4
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112064), DevComponents.DotNetBar.eStyle))
                Case 5
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112068), DevComponents.DotNetBar.eStyle))
                Case 6
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112072), DevComponents.DotNetBar.eStyle))
                Case 7
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112076), DevComponents.DotNetBar.eStyle))
                Case 8
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112080), DevComponents.DotNetBar.eStyle))
                Case 9
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112084), DevComponents.DotNetBar.eStyle))
                Case 10
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112088), DevComponents.DotNetBar.eStyle))
                Case 11
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112092), DevComponents.DotNetBar.eStyle))
                Case 12
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112096), DevComponents.DotNetBar.eStyle))
                Case Else
                    BatchStyleApplier.Invoke(Me.ColorPickerDropDownBatch, CType(IntConstants.GetFlag(112100), DevComponents.DotNetBar.eStyle))
            End Select

            ' Reaching this log line means the style call returned without an exception.
            Dim bValue As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(203891))

        Catch ex As Exception
            Dim being As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(203938) & ex.Message)
        End Try

        ' Written outside the Try, so a style failure still saves the new value. The next
        ' jnLoadStyleSettings call restores this index.
        ReportRunner.jnSetJNRRSetting(StringResources.GetString(203772), StringResources.GetString(203795), CStr(Me.SliderItemBatch.Value))

        ' Reapplies the tint after the new style, in the same way as the end of the loader.
        BatchColorTintApplier.Execute(Me)

    End Sub

    Private Sub ColorPickerDropDown1_PopupOpen(sender As Object, e As PopupOpenEventArgs) Handles ColorPickerDropDownBatch.PopupOpen
        ' Assigning the current color to itself runs the SelectedColor setter again each time the
        ' popup opens, without changing the color value.
        Me.ColorPickerDropDownBatch.SelectedColor = Me.ColorPickerDropDownBatch.SelectedColor
    End Sub
End Class
