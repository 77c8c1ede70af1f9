' Reads the login ID, password, server-or-path-or-DSN and database typed into one of the
' connection-info controls on tabPage, chosen by its 1-based position. It walks every
' ctrlDataConnectionInfo child and counts each grpConnectionInfo group box it finds. When the
' count reaches intTableOrControl, it copies the named text boxes and the combo box of that group
' into the ByRef arguments.
Imports System.Drawing.Printing

Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.Web
Imports System.Data.OleDb

Imports Chilkat
Imports System.ServiceProcess

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Events"

    ''' <summary>
    ''' Results come back only through the ByRef parameters. If no group box reaches the requested
    ''' position (for example 0, or more than the number of groups), every argument keeps the value
    ''' the caller passed in.
    ''' </summary>
    Public Sub jnGetFrmJobConnectionInfoVariablesForViewing(ByRef strID As String, ByRef strPassword As String, ByRef strServerOrPathOrDSN As String, ByRef strDatabase As String, ByVal intTableOrControl As Integer)
        'PURPOSE: Get strID, strPassword, strServerOrPathOrDSN, strDatabase for viewing
        'ASSUMPTIONS: intTableOrControl contains POSITION of CONTROL or TABLE within GROUPBOX 
        'TABLES or CONTROLS ARE POSITIONED AS FOLLOWS
        'GROUPBOXES in consecutive positions.  1 Group per TABLE

        Dim intPosition As Integer = 0
        Dim intGroupBoxPosition As Integer = 0
        Dim txtTextBox As DevComponents.DotNetBar.Controls.TextBoxX
        Dim cmbTextBox As DevComponents.DotNetBar.Controls.ComboBoxEx
        Dim ctlDataConnectionInfo As ctrlDataConnectionInfo
        Dim grpGroupBox As System.Windows.Forms.GroupBox
        Dim boolGotControlOrTable As Boolean = False

        ' Each child of tabPage is cast to ctrlDataConnectionInfo. The group-box counter keeps
        ' running across all of these children, so the position is counted over the whole tab.
        For Each Childcontrol As Control In Me.tabPage.Controls
            intPosition = intPosition + 1
            ' The flag is only tested at the top of the next outer pass, so the rest of the
            ' matching control's children are still scanned before the Sub exits.
            If boolGotControlOrTable = True Then
                Exit Sub
            End If
            ctlDataConnectionInfo = CType(Childcontrol, ctrlDataConnectionInfo)
            For Each ctlGRPControl As Control In ctlDataConnectionInfo.Controls
                ' The exact full type name is compared as a string, so a class derived from
                ' GroupBox would not match here.
                If ctlGRPControl.GetType.ToString = "System.Windows.Forms.GroupBox" And ctlGRPControl.Name = "grpConnectionInfo" Then
                    grpGroupBox = CType(ctlGRPControl, GroupBox)
                    intGroupBoxPosition = intGroupBoxPosition + 1
                    For Each ctrlBOXControl As Control In grpGroupBox.Controls
                        ' For example, with intTableOrControl = 2 the first group counts as 1 and
                        ' is skipped. The second counts as 2 and its fields are read.
                        If intGroupBoxPosition = intTableOrControl Then
                            boolGotControlOrTable = True
                            If ctrlBOXControl.GetType.ToString = "DevComponents.DotNetBar.Controls.TextBoxX" Then
                                txtTextBox = CType(ctrlBOXControl, DevComponents.DotNetBar.Controls.TextBoxX)
                                ' Text boxes with any other name are ignored.
                                Select Case txtTextBox.Name
                                    Case "txtID"
                                        strID = txtTextBox.Text
                                    Case "txtPassword"
                                        strPassword = txtTextBox.Text
                                    Case "txtDatabase"
                                        strDatabase = txtTextBox.Text
                                End Select
                            ElseIf ctrlBOXControl.GetType.ToString = "DevComponents.DotNetBar.Controls.ComboBoxEx" Then
                                cmbTextBox = CType(ctrlBOXControl, DevComponents.DotNetBar.Controls.ComboBoxEx)
                                If cmbTextBox.Name = "cmbServerOrPathOrDSN" Then
                                    strServerOrPathOrDSN = cmbTextBox.Text
                                End If
                            End If
                        End If
                    Next
                End If
            Next
        Next
    End Sub
#End Region

End Class
