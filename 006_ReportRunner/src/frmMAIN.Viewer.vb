' Sets up the viewer form's appearance and bar layout. It picks the form icon by design mode,
' applies the color scheme, then points the bar manager at the current user account's saved layout
' file when that setting passes the check. It applies a final helper to the form last.
#Region "Imports"


Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports CrystalDecisions.CrystalReports.Engine
Imports Chilkat
Imports DevComponents.DotNetBar

#End Region

Partial Public Class frmMAINViewer
    Inherits Office2007RibbonForm

#Region "Form Events"

#End Region

#Region "Subroutines"

    '#######################################################################################################################
    '###
    '###  SUB: jnLoadViewerSettings
    '###
    '#######################################################################################################################
    Private Sub jnLoadViewerSettings()

        ' Uses the small toolbox logo in design mode and the title bar logo at run time.
        If F.gblnDesignMode() Then
            F.jnFormSetIcon(Me, F.gicoLogoToolboxSmall())
        Else
            F.jnFormSetIcon(Me, F.gicoLogoTitleBar())
        End If

        F.jnDotNetBarManagerChangeUIColorScheme(Me)

        ' If the check fails, the bar manager keeps whatever layout file name it already had.
        If F.jnStr(F.gclsCurrentUserAccount.gAppSettingsDotNetBarManagerSaveLayoutsFile) Then
             Me.dbmMainBarManager.LayoutOptions.FileName = F.gclsCurrentUserAccount.gAppSettingsDotNetBarManagerSaveLayoutsFile
        End If

        Singletons.SingletonHolder1325.Apply(Me)

    End Sub

#End Region

End Class
