' Saves the connection details entered in a panel of data connection controls by copying each
' control's group box caption, tag, server, user ID and database values into numbered columns of a
' single-row DataTable. Server and database entries are also added to the ServerHistory and
' DatabaseHistory settings. The table then goes to CleanCrystalDataConnectionDataTable and
' ScrubCrystalDataConnectionDataTable with the connection file name, and the settings are saved.
' With Option Compare Text, the string comparisons here, including the history duplicate checks,
' ignore case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.ReportAppServer.CommonControls
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports DevComponents.DotNetBar.Controls


Partial Module jnCrystal

#Region " Setup Advanced Data Connections "

    Friend Sub SaveAdvancedDataConnection(ByVal strAdvancedDataConnectionFileName As String, ByRef oPanelObject As Panel)

        WriteToLog("Saving advanced data connection " & strAdvancedDataConnectionFileName)

        Dim objCrystalDataConnectionDataTable As DataTable
        Dim lngFieldNumber As Integer
        Dim bHasDataError As Boolean

        objCrystalDataConnectionDataTable = CreateEmptyCrystalDataConnectionDataTable()
        objCrystalDataConnectionDataTable = CreateEmptyCrystalDataConnectionDataTable()

        ' The columns written below are looked up by name on row 0, so this structure must already
        ' hold that row and a numbered column set for every control in the panel.
        objCrystalDataConnectionDataTable = CreateCrystalDataConnectionDataTableStructure(strAdvancedDataConnectionFileName)

        bHasDataError = False
        lngFieldNumber = 0

        ' Numbering starts at 1 and follows the panel's control order, so the third control writes
        ' to columns such as "Server3" and "GroupTag3".
        For Each oControl As Control In oPanelObject.Controls

            lngFieldNumber += 1

            ' Every child of the panel is cast to ctrlDataConnectionInfo, so any other control
            ' type placed in the panel raises an InvalidCastException here.
            With CType(oControl, ctrlDataConnectionInfo)

                For Each oGroupBox1 As Windows.Forms.Control In .Controls

                    ' Matching is by simple type name, so a control whose class merely derives
                    ' from GroupBox is skipped.
                    If oGroupBox1.GetType.Name = GetType(GroupBox).Name Then

                        With CType(oGroupBox1, GroupBox)

                            objCrystalDataConnectionDataTable.Rows(0)("GroupText" & Trim(CStr(lngFieldNumber))) = Trim(.Text)
                            objCrystalDataConnectionDataTable.Rows(0)("GroupTag" & Trim(CStr(lngFieldNumber))) = Trim(CStr(.Tag))

                            For Each oGroupBox2 As Windows.Forms.Control In .Controls

                                Select Case oGroupBox2.GetType.Name

                                    Case GetType(TextBoxX).Name

                                        With CType(oGroupBox2, TextBoxX)

                                            Select Case .Name

                                                Case "txtServer"

                                                    ' Only the server and user ID pass through
                                                    ' FormatConnectionValue; the database text below is
                                                    ' stored trimmed but otherwise unchanged.
                                                    objCrystalDataConnectionDataTable.Rows(0)("Server" & Trim(CStr(lngFieldNumber))) = FormatConnectionValue(Trim(.Text), "")

                                                    ' The flag is reset before each search and is set
                                                    ' when the trimmed text already appears in the
                                                    ' history list.
                                                    bHasDataError = False

                                                    ' The comparison ignores case under Option Compare
                                                    ' Text, so "SRV01" and "srv01" count as the same
                                                    ' entry and only the first spelling is kept.
                                                    For Each strConnectionProperty As String In My.Settings.ServerHistory

                                                        If Trim(strConnectionProperty.ToString) = Trim(.Text) Then
                                                            bHasDataError = True
                                                            Exit For
                                                        End If

                                                    Next

                                                    If bHasDataError = False Then
                                                        My.Settings.ServerHistory.Add(Trim(.Text))
                                                    End If

                                                Case "txtUserID"

                                                    objCrystalDataConnectionDataTable.Rows(0)("UserID" & Trim(CStr(lngFieldNumber))) = FormatConnectionValue(Trim(.Text), "")

                                                Case "txtDatabase"

                                                    objCrystalDataConnectionDataTable.Rows(0)("Database" & Trim(CStr(lngFieldNumber))) = Trim(.Text)

                                                    ' This search uses the same flag and the same
                                                    ' case-insensitive rule as the server history
                                                    ' search.
                                                    bHasDataError = False

                                                    For Each strConnectionProperty As String In My.Settings.DatabaseHistory

                                                        If Trim(strConnectionProperty.ToString) = Trim(.Text) Then
                                                            bHasDataError = True
                                                            Exit For
                                                        End If

                                                    Next

                                                    If bHasDataError = False Then
                                                        My.Settings.DatabaseHistory.Add(Trim(.Text))
                                                    End If

                                            End Select

                                        End With

                                    Case GetType(ComboBoxEx).Name

                                        With CType(oGroupBox2, ComboBoxEx)

                                            If .Name = "cboDatabase" Then

                                                ' The combo box text goes to a separate
                                                ' "DatabaseName" column, apart from the "Database"
                                                ' value taken from the text box.
                                                objCrystalDataConnectionDataTable.Rows(0)("DatabaseName" & Trim(CStr(lngFieldNumber))) = Trim(.Text)

                                            End If

                                        End With

                                End Select

                            Next

                        End With

                    End If

                Next

            End With

        Next


        ' The settings are saved only after both table steps succeed, so history entries added
        ' above persist only when the whole save works. If any step fails, the exception is logged
        ' and the End statement terminates the application.
        Try

            CleanCrystalDataConnectionDataTable(objCrystalDataConnectionDataTable)
            ScrubCrystalDataConnectionDataTable(objCrystalDataConnectionDataTable, strAdvancedDataConnectionFileName, False)
            My.Settings.Save()

        Catch ex As Exception

            WriteToLog(vbNewLine & AssignExceptionValues(ex))
            If gbRunningCommandLine = False Then Stop_Renamed(vbNewLine & AssignExceptionValues(ex))
            End

        End Try

        ' Reaching this line means the table steps and the settings save finished without an
        ' exception.
        WriteToLog("Saving advanced data connection " & strAdvancedDataConnectionFileName & " completed")


    End Sub

#End Region


End Module
