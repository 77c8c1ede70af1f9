' Pushes the values entered on the advanced data connection "replace all" form into every data
' connection editor held in a panel, walking panel, editor, group box and field control in turn.
' Each field is identified by its Tag, and each is overwritten only when "replace all" or that
' field's own checkbox is ticked. Server and database values are also added to the recent lists in
' My.Settings. Option Compare Text makes every string comparison here case-insensitive, including
' the type-name checks, the Tag matches and the recent-list duplicate test.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Management
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports System.Security.Cryptography.X509Certificates

Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports System.DirectoryServices.AccountManagement
Imports calsavo.Security

Imports System.DirectoryServices


Partial Module ReportRunner

    ''' <summary>
    ''' Reads the form's checkboxes and text through the My.Forms default instance, so that instance
    ''' must be the one the user filled in; any other instance of the form is ignored.
    ''' </summary>
    Friend Sub jnReplaceAllAdvancedDataConnectionPropertiesFrom_frmAdvancedDataConnectionReplaceAll(ByRef oPanelAdvancedTable As System.Windows.Forms.Panel)

        Dim iLoopControl As Integer = 1000
        Dim oDataConnectionsApplyTo As DevComponents.DotNetBar.Controls.TextBoxX
        Dim oDataConnectionsComboBox As DevComponents.DotNetBar.Controls.ComboBoxEx
        Dim oDataConnectionsAdvTable As ctrlDataConnectionInfo
        Dim oLoopGroupBox As GroupBox
        Dim oLoopGBChild As Control
        Dim bFound As Boolean = False

        iLoopControl = 2000
        bFound = False

        Dim oLoopControl As Control
        Dim oLoopChild As Control

        '' now look for each control inside the group boxes of each data connection
        '   should be textboxes and combos only

        For Each oLoopControl In oPanelAdvancedTable.Controls
            iLoopControl = iLoopControl + 1000
            ' Every direct child of the panel is treated as a ctrlDataConnectionInfo; any other
            ' control type fails this conversion at run time.
            oDataConnectionsAdvTable = oLoopControl

            For Each oLoopChild In oDataConnectionsAdvTable.Controls
                ' Only group boxes directly inside the editor are searched, and only their direct
                ' children, so field controls nested any deeper are not reached.
                If oLoopChild.GetType.Name = "GroupBox" Then
                    'found a groupbox, lets try to find the textboxes and comboboxes

                    oLoopGroupBox = oLoopChild

                    For Each oLoopGBChild In oLoopGroupBox.Controls
                        Select Case oLoopGBChild.GetType.Name
                            Case "TextBoxX"
                                oDataConnectionsApplyTo = oLoopGBChild
                                ' The Tag, not the control's name, decides which field a text box
                                ' holds; text boxes with any other Tag are left untouched.
                                Select Case CStr(oDataConnectionsApplyTo.Tag)
                                    Case "DataConnections_Server"
                                        ' The "replace all" checkbox overrides the per-field
                                        ' checkbox, so ticking it replaces server, user ID,
                                        ' database and database type together.
                                        If My.Forms.frmAdvancedDataConnectionReplaceAll.chkReplaceAll.Checked Or My.Forms.frmAdvancedDataConnectionReplaceAll.chkServer.Checked Then
                                            oDataConnectionsApplyTo.Text = My.Forms.frmAdvancedDataConnectionReplaceAll.txtServer.Text
                                        End If
                                        ' The recent-list check runs whether or not the text was
                                        ' replaced, so the editor's existing server value is also
                                        ' recorded.
                                        bFound = False
                                        For Each sRecentServer As String In My.Settings.RecentServers
                                            ' Both sides are trimmed and compared
                                            ' case-insensitively, so " SQL01" and "sql01 " count
                                            ' as the same entry and no duplicate is added.
                                            If Trim(sRecentServer.ToString) = Trim(oDataConnectionsApplyTo.Text) Then
                                                bFound = True
                                                Exit For
                                            End If
                                        Next
                                        If Not bFound Then
                                            My.Settings.RecentServers.Add(Trim(oDataConnectionsApplyTo.Text))
                                        End If

                                    ' The user ID is replaced like the other fields but is never
                                    ' added to a recent list.
                                    Case "DataConnections_UserID"
                                        If My.Forms.frmAdvancedDataConnectionReplaceAll.chkReplaceAll.Checked Or My.Forms.frmAdvancedDataConnectionReplaceAll.chkUserID.Checked Then
                                            oDataConnectionsApplyTo.Text = My.Forms.frmAdvancedDataConnectionReplaceAll.txtUserID.Text
                                        End If

                                    Case "DataConnections_Database"
                                        If My.Forms.frmAdvancedDataConnectionReplaceAll.chkReplaceAll.Checked Or My.Forms.frmAdvancedDataConnectionReplaceAll.chkDatabase.Checked Then
                                            oDataConnectionsApplyTo.Text = My.Forms.frmAdvancedDataConnectionReplaceAll.txtDatabase.Text
                                        End If
                                        bFound = False
                                        ' Same duplicate test as for servers, run against the
                                        ' recent databases list.
                                        For Each sRecentDatabase As String In My.Settings.RecentDatabases
                                            If Trim(sRecentDatabase.ToString) = Trim(oDataConnectionsApplyTo.Text) Then
                                                bFound = True
                                                Exit For
                                            End If
                                        Next
                                        If Not bFound Then
                                            My.Settings.RecentDatabases.Add(Trim(oDataConnectionsApplyTo.Text))
                                        End If
                                End Select

                            Case "ComboBoxEx"
                                oDataConnectionsComboBox = oLoopGBChild
                                ' Only the database type combo is matched by Tag; setting Text
                                ' rather than a selected index carries the replacement value over
                                ' as text, even if no item in this combo matches it.
                                If CStr(oDataConnectionsComboBox.Tag) = "DataConnections_DatabaseType" Then
                                    If My.Forms.frmAdvancedDataConnectionReplaceAll.chkReplaceAll.Checked Or My.Forms.frmAdvancedDataConnectionReplaceAll.chkDatabaseType.Checked Then
                                        oDataConnectionsComboBox.Text = My.Forms.frmAdvancedDataConnectionReplaceAll.cboDatabaseType.Text
                                    End If
                                End If
                        End Select
                    Next

                End If

            Next

        Next

        oDataConnectionsApplyTo = Nothing
        oDataConnectionsComboBox = Nothing
        oDataConnectionsAdvTable = Nothing
        oLoopGroupBox = Nothing
        oLoopGBChild = Nothing

    End Sub
End Module
