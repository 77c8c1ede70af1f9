Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports DevComponents.DotNetBar
Imports System.DirectoryServices.AccountManagement

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub jnLoadFavoritesArrayListAndShowChoices()
        Dim strName As String = ""

        'clear the list of favorites
        aArrayListFavorites.Clear()

        'for each favorite, add to arraylist
        For intCounter As Int32 = 0 To gintFAVORITES_MAX Step 1
            ' Slots run from 0 through gintFAVORITES_MAX inclusive, so a maximum of 9 reads ten
            ' keys. A missing key reads as empty.
            strName = System.Windows.Forms.Application.UserAppDataRegistry.GetValue(gREGISTRY_VIEWER_FAVORITE & intCounter.ToString, "")
            ' An empty slot is skipped, as is any favorite that matches one of the four most
            ' recently run reports. Duplicate names in different slots are each added.
            If strName <> "" AndAlso
                    strName <> System.Windows.Forms.Application.UserAppDataRegistry.GetValue(gREGISTRY_VIEWER_LAST_REPORT_RUN, "") AndAlso
                    strName <> System.Windows.Forms.Application.UserAppDataRegistry.GetValue(gREGISTRY_VIEWER_SECOND_TO_LAST_REPORT_RUN, "") AndAlso
                    strName <> System.Windows.Forms.Application.UserAppDataRegistry.GetValue(gREGISTRY_VIEWER_THIRD_TO_LAST_REPORT_RUN, "") AndAlso
                    strName <> System.Windows.Forms.Application.UserAppDataRegistry.GetValue(gREGISTRY_VIEWER_FOURTH_TO_LAST_REPORT_RUN, "") Then
                aArrayListFavorites.Add(strName)
            End If
        Next

        'if there are no favorites, then tell the user
        If aArrayListFavorites.Count = 0 Then
            ' When there are no favorites, the menu is not cleared and keeps its earlier items.
            jnShowError(gINFORMATION_NO_FAVORITES_EXIST)
            Exit Sub
            'otherwise, populate the menu
        Else
            dgRibbon.MasterContextMenu.SubItems.Clear()
            For Each strFavorite As String In aArrayListFavorites
                dgRibbon.MasterContextMenu.SubItems.Add(New DevComponents.DotNetBar.ButtonItem(strFavorite, strFavorite))
            Next
        End If
    End Sub


    ''' <summary>
    ''' Nothing runs unless the license allows running batches or viewing reports.
    ''' </summary>
    Public Sub jnRunFavoriteReport(ByVal strReport As String)
        'SECURITY CHECK
        'if current license does not allow running batches or viewing ad-hoc reports, then exit
        If goLICENSE_MODEL.gLicenseCanRunBatchesOrViewReports = False Then
            jnShowError(gERROR_LICENSE_CANNOT_VIEW_REPORTS)
            Return
        End If

        'set the focus back to the viewer for proper scroll wheel paging
        Office2007Ribbon1.Focus()
        Report_Runner.goREPORT_VIEWER_FORM_REFERENCE.jnStartMonitoringViewAllMouse()

        'run the report
        jnRunCustomViewReport(Report_Runner.goREPORT_VIEWER_FORM_REFERENCE, strReport, True)

        Report_Runner.goREPORT_VIEWER_FORM_REFERENCE.jnStopMonitoringViewAllMouse()
    End Sub

End Class
