' Shuts down the application's baseline objects when the main form closes, initializing the
' globals before gbAuthenticated is read, and only for authenticated sessions shutting down the
' modal, modeless, web and job scheduler baselines in turn.
Partial Public Class frmMAINMireNiaMaster
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Windows Form Designer generated code "

#End Region

#Region "Form Methods"

    Private Sub frmMAINMireNiaMaster_FormClosing(sender As Object, e As FormClosingEventArgs)
        'intialize the GLOBALS class
        'allow usage in the form
        gApp.InitializeGlobals(gGlobals)
        'close BaseLine if app is closed
        If gGlobals.gbAuthenticated Then
            ' Each shutdown takes its instance from gGlobals, and the matching gApp field is then
            ' set to Nothing.
            gApp.ShutdownBaseLine(gGlobals.gModalBaseLine)
            gApp.gModalBaseLine = Nothing
            gApp.ShutdownBaseLine(gGlobals.gModelessBaseLine)
            gApp.gModelessBaseLine = Nothing
            gApp.ShutdownBaseLine(gGlobals.gWebBaseLine)
            gApp.gWebBaseLine = Nothing
            gApp.ShutdownBaseLine(gGlobals.gJobSchedulerBaseLine)
            gApp.gJobSchedulerBaseLine = Nothing
        End If
    End Sub

#End Region

End Class
