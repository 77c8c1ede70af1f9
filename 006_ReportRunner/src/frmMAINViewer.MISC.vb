' Partial form code that keeps option controls in step with each other and with stored settings,
' fills the ODBC data source list from the registry, and drives the busy indicator. Check box
' handlers enable or disable a companion control. The skin and tint handlers apply a style through
' m_StyleManager and save it with SetSetting. The tint handler depends on bColorPopupShowing
' having been set by the popup-showing handler. AnimationStart and AnimationStop work as a pair
' around long work: the first shows the splash and starts TimerAnimation, and the second hides the
' splash, stops the timer and shows the final state.
Option Compare Text
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmMAINViewer
	Inherits DevComponents.DotNetBar.Office2007RibbonForm

	Private Sub CheckBoxDSN_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' With Option Strict Off, assigning 1 or 0 to Enabled converts to True or False, so the
        ' DSN combo box is usable only while this box is ticked.
        If CBBool(CheckBoxDSN.Checked) Then
            ComboBoxDSN.Enabled = 1
        Else
            ComboBoxDSN.Enabled = 0
        End If
    End Sub
	Private Sub CheckBoxOverrideDatabase_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' The folder button is enabled only while the override box is ticked.
        If CBBool(CheckBoxOverrideDatabase.Checked) Then
            buttonDestinationDatabaseFolder.Enabled = 1
        Else
            buttonDestinationDatabaseFolder.Enabled = 0
        End If
    End Sub
	Private Sub CheckBoxNoSecurity_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ' buttonModifies is enabled only while the no-security box is ticked.
        If CBBool(CheckBoxNoSecurity.Checked) Then
            buttonModifies.Enabled = 1
        Else
            buttonModifies.Enabled = 0
        End If
    End Sub
	Private Sub Slider1_ValueChanged(sender As System.Object, e As System.EventArgs)
        ' Nothing is applied or saved while gb.gbInitialStartup is nonzero, so a style change
        ' takes effect and persists only when it is 0.
        If gb.gbInitialStartup = 0 Then
            Try

                Log_This("Skin selected: " & ComboBoxStyle.SelectedIndex.ToString())
                ' Indexes 0 to 12 map to fixed styles, and any other index, including -1 for no
                ' selection, falls through to Office2016. For example, index 9 selects Metro.
                Select Case ComboBoxStyle.SelectedIndex
                    Case 0
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007VistaGlass
                    Case 1
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Windows7Blue
                    Case 2
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Blue
                    Case 3
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Black
                    Case 4
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2007Silver
                    Case 5
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Black
                    Case 6
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Blue
                    Case 7
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2010Silver
                    Case 8
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2010Blue
                    Case 9
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Metro
                    Case 10
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2012Light
                    Case 11
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.VisualStudio2012Dark
                    Case 12
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.OfficeMobile2014
                    Case Else
                        m_StyleManager.ManagerStyle = DevComponents.DotNetBar.eStyle.Office2016
                End Select
				Log_This("Skin applied.")
            Catch ex As Exception
                Log_This("PROBLEM with Skins.  " & ex.ToString)
            End Try
			' This runs outside the Try, so the index is stored even when applying the style
			' failed; index 9 is stored as the text "9".
			SetSetting("Options", "Skin", CStr(ComboBoxStyle.SelectedIndex))
		End If
	End Sub
	Private Sub ColorPickerDropDown1_PopupShowing(sender As System.Object, e As System.EventArgs)
        ' Seeds the picker with the current tint before the flag is raised.
        ColorPickerDropDown1.SelectedColor = m_StyleManager.ManagerColorTint
		bColorPopupShowing = True
	End Sub
	Private Sub ColorPickerDropDown1_SelectedColorChanged(sender As System.Object, e As System.EventArgs)
        Const strSECTION As String = "Options"
		' Picks are applied and saved only once bColorPopupShowing has been set by the popup
		' handler.
		If bColorPopupShowing Then
			m_StyleManager.ManagerColorTint = ColorPickerDropDown1.SelectedColor
			' The tint is saved as four separate settings, one per channel. For example, a tint
			' with A=255, R=10, G=20 and B=30 stores "10", "20", "30" and "255" under
			' RibbonThemeColor, TreeViewThemeColor, ComboBoxThemeColor and ThemeColorAlpha.
			SetSetting(strSECTION, "RibbonThemeColor", CStr(m_StyleManager.ManagerColorTint.R))
			SetSetting(strSECTION, "TreeViewThemeColor", CStr(m_StyleManager.ManagerColorTint.G))
			SetSetting(strSECTION, "ComboBoxThemeColor", CStr(m_StyleManager.ManagerColorTint.B))
			SetSetting(strSECTION, "ThemeColorAlpha", CStr(m_StyleManager.ManagerColorTint.A))
			Call _Ribbon_RESIZE()
		End If
	End Sub
	Private Sub LoadDSNs()
        ' Collects installed DSN's
        Log_This("LoadDSNs")
        Try
            ' The registry is read only when this test holds; otherwise the combo box is left as
            ' it was and only a log line is written.
            If isN(System.Type.GetTypeFromProgID("CPL.CplObjectCollection")) And CInt(True) Then

                Dim regKeyApp As Microsoft.Win32.RegistryKey
                If gb.gbWinNT = False Then
                    ' Fo All Users regardless of 32 or 64 bit:  HKEY_LOCAL_MACHINE\Software\ODBC\ODBC.INI\ODBC Data Sources
                    regKeyApp = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources", False)
                Else
                    ' For All Users 64 bit:  HKEY_LOCAL_MACHINE\Software\Wow6432Node\ODBC\ODBC.INI\ODBC Data Sources
                    regKeyApp = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\ODBC\ODBC.INI\ODBC Data Sources", False)
                End If
                ' Cleared first so that repeated loads do not keep earlier entries.
                ComboBoxDSN.Items.Clear()
                Try
                    LoadComboBoxEx(ComboBoxDSN, regKeyApp)
                Finally
                    ' OpenSubKey returns Nothing when the key is absent, hence the check. The
                    ' Finally closes the key even if filling the combo box throws.
                    If regKeyApp IsNot Nothing Then regKeyApp.Close()
                End Try

            Else
                Log_This("LoadDSNs: no data sources to load")
            End If
		Catch ex As Exception
			' Any failure is logged and swallowed, so the method still reaches the closing log
			' line.
			Log_This("_ProgressBarListeningMainWorking GUI PROGRESS problem: " & ex.ToString())
		End Try
		Log_This("LoadDSNs done")
	End Sub
	Private Sub RibbonTabHelp_Click(sender As System.Object, e As System.EventArgs)
        Call _RibbonTabHELP_CK()
    End Sub

	Private Sub SetHomeOff()
    End Sub

	Private Sub SetHomeOn()
    End Sub

	Private Sub RibbonTabHOME_Click(sender As Object, e As EventArgs)
        Call _RibbonTabHome_CLK()
    End Sub

	''' <summary>
	''' The Help and About tabs run the same routine, because VB identifiers are case-insensitive
	''' and _RibbonTabHELP_CK and _RibbonTabHelp_CK name one method.
	''' </summary>
	Private Sub RibbonTabAbout_Click(sender As System.Object, e As System.EventArgs)
        Call _RibbonTabHelp_CK()
    End Sub

	''' <summary>
	''' Shows the activity button and busy splash, then starts TimerAnimation and marks
	''' AnimatedButton1 as running; AnimationStop undoes this.
	''' </summary>
	Private Sub AnimationStart()
        FindActivityButton.Visible = True

        Call _RibbonSortButtons_REFRESH()

        ' Failures while showing the splash are ignored, so the timer and button still start.
        Try
            UserControlScreenSplash1.UserControlScreenSplashLabel1.Text = "Working, please wait..."
            UserControlScreenSplash1.Show()
        Catch ex As Exception
        End Try

        ' DoEvents lets pending paint messages run so the splash appears before the timer starts.
        ' The second call repaints the button with its new text and Tag.
        My.Application.DoEvents()
        TimerAnimation.Enabled = True
        AnimatedButton1.Tag = My.Resources.AnimationRunning
        AnimatedButton1.Text = "Running..."
        My.Application.DoEvents()
	End Sub

	''' <summary>
	''' Ends the busy state started by AnimationStart. strMessage becomes the button text, and
	''' bGoodEOJ picks the done or failed resource for its Tag.
	''' </summary>
	Public Sub AnimationStop(bGoodEOJ As Boolean, strMessage As String)
        UserControlScreenSplash1.Hide()
        ' The splash is only hidden here; the form disposes it with its other controls.
        TimerAnimation.Enabled = False
        AnimatedButton1.Text = strMessage
        If bGoodEOJ Then
            AnimatedButton1.Tag = My.Resources.AnimationDone
        Else
            AnimatedButton1.Tag = My.Resources.AnimationFailed
        End If
        ' Processes pending messages so the final text and state show even if the caller keeps the
        ' UI thread busy afterward.
        My.Application.DoEvents()
    End Sub
End Class
