' Declares part of a partial ribbon form class that holds the batch form's shared state: a data
' table, batch and report file names, several Boolean flags, a record GUID, a status-bar image and
' a reflection-image control.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMAINBatch

    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public XMLCurrentDataTable As DataTable
    Public strBatchFileName As String
    Public bGridLayoutLoaded As Boolean
    Public bGridRecordsLoaded As Boolean
    Public bBatchEditActive As Boolean
    Dim strCurrentRecordGUID As String
    Public bNewBatchThatNeedsToBeSaved As Boolean
    Dim bSaveDialogOKPressed As Boolean
    Public bNewBatchStarted As Boolean
    Public strCurrentReportFileName As String
    Public imageStatusBarSAVE As Image
    Public bBatchIsSorted As Boolean
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method declared with a Handles clause on this field attach to its
    ''' events, and rebinds those handlers when the field is reassigned.
    ''' </summary>
    Friend WithEvents jnrrLogoImage As DevComponents.DotNetBar.Controls.ReflectionImage

End Class
