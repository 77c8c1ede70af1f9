' Two click handlers walk jnDataView, build a message body from rows made by
' clsMarkup.GetEmailTableRow, then pass the subject and body to CreateNewMessage and show them
' with PresentMessage. The first handler writes one row per view row. The second splits a column
' of each row into member names, sorts them, and writes a heading for each member followed by the
' view rows that match it. Both handlers catch any exception and report it through NotifyUser and
' DisplayErrorMessage.
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports DevComponents.Tree
Imports DevComponents.DotNetBar
Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits Office2007Form



    ''' <summary>
    ''' Each view row becomes a nine-cell row: a counter starting at 1, then four values at even
    ''' indexes with blank cells between them.
    ''' </summary>
    Private Sub JnButtonListAll_Click(sender As Object, e As EventArgs)
        Try
            Dim strText As String = ""
            Dim strCombinedText As String = "General Utility: List AD/SQL Groups and Users By ListAllGroups"
            ' An empty view skips the loop, so the body holds only the fixed title text.
            For iCounter As Integer = 0 To jnDataView.Count - 1
                Dim strRowContents(8) As String
                ' Str puts a leading space before positive numbers, so Trim removes it.
                strRowContents(0) = Trim(Str(iCounter + 1))
                strRowContents(1) = ""
                strRowContents(2) = Trim(CStr(jnDataView(iCounter).Item("")))
                strRowContents(3) = ""
                strRowContents(4) = Trim(CStr(jnDataView(iCounter).Item("")))
                strRowContents(5) = ""
                strRowContents(6) = Trim(CStr(jnDataView(iCounter).Item("")))
                strRowContents(7) = ""
                strRowContents(8) = Trim(CStr(jnDataView(iCounter).Item("")))
                strText = clsMarkup.GetEmailTableRow(strRowContents)
                strCombinedText = strCombinedText & strText & ""
            Next iCounter
            Dim strSubject As String = clsMarkup.GetEmailSubject() & "List All Groups and Users"
            Dim bSaved As Boolean = CreateNewMessage(strSubject, strCombinedText, 1)
            PresentMessage(strSubject, True)
        Catch ex As Exception
            ' The user sees a fixed message, while the exception text goes to DisplayErrorMessage.
            NotifyUser("Error getting a list of groups and users.")
            Dim bLogged As Boolean = DisplayErrorMessage("" & ex.Message)
        End Try
    End Sub

    Private Sub JnButtonQuickListByTag_Click(sender As Object, e As EventArgs)
        Try
            Dim strText As String = ""
            Dim strTitle As String = ""
            ' Trim turns a Nothing Tag into an empty string, so a missing Tag takes the else
            ' branch.
            If Trim(CStr(Me.Tag)) <> "" Then
                strTitle = "" & Trim(CStr(Me.Tag))
            Else
                strTitle = ""
            End If
            ' These hold the longest trimmed length seen in each of three columns, which later
            ' sets the padding widths.
            Dim iDescription As Integer = 0
            Dim iGroupDN As Integer = 0
            Dim iMemberOf As Integer = 0
            Dim listMember As New ArrayList
            For iCounter As Integer = 0 To jnDataView.Count - 1
                If Len(Trim(CStr(jnDataView(iCounter).Item("")))) > iDescription Then
                    iDescription = Len(Trim(CStr(jnDataView(iCounter).Item(""))))
                End If
                If Len(Trim(CStr(jnDataView(iCounter).Item("")))) > iGroupDN Then
                    iGroupDN = Len(Trim(CStr(jnDataView(iCounter).Item(""))))
                End If
                If Len(Trim(CStr(jnDataView(iCounter).Item("")))) > iMemberOf Then
                    iMemberOf = Len(Trim(CStr(jnDataView(iCounter).Item(""))))
                End If
                ' GetField is called with 1-based indexes up to GetFieldCount, and each piece is
                ' added with no duplicate check at this point.
                For iCounter2 As Integer = 1 To GetFieldCount(Trim(CStr(jnDataView(iCounter).Item(""))), "")
                    listMember.Add(GetField(Trim(CStr(jnDataView(iCounter).Item(""))), iCounter2, ""))
                Next iCounter2
            Next iCounter
            listMember = SortArrayList(listMember, Not True)
            ' The extra 5 keeps room after the longest value. For example, a longest length of 12
            ' gives a width of 17, so a 4-character value gets a filler of length 13.
            iDescription = iDescription + 5
            iGroupDN = iGroupDN + 5
            iMemberOf = iMemberOf + 5
            For iCounter As Integer = 0 To listMember.Count - 1
                Dim strRowContents(5) As String
                strRowContents(0) = ""
                strRowContents(1) = ""
                strRowContents(2) = Trim(CStr(listMember.Item(iCounter)))
                strRowContents(3) = ""
                ' The repeat count equals the length of the member name, so this cell is as long
                ' as the heading.
                strRowContents(4) = StrDup(Len(Trim(CStr(listMember.Item(iCounter)))), "")
                strRowContents(5) = ""
                ' Each heading row is appended to the accumulated text.
                strTitle = strTitle & clsMarkup.GetEmailTableRow(strRowContents) & ""

                ' The whole view is scanned once per member, so the cost grows as members times
                ' rows. A row is included only when its trimmed value matches the member exactly,
                ' with case counted.
                For iCounter2 As Integer = 0 To jnDataView.Count - 1

                    If Trim(CStr(jnDataView(iCounter2).Item(""))).Equals(Trim(CStr(listMember.Item(iCounter)))) Then
                        Dim strRowContents2(4) As String
                        strRowContents2(0) = Trim(CStr(jnDataView(iCounter2).Item("")))
                        ' Each filler length is the column width minus the value's length, which
                        ' keeps the following cell aligned.
                        strRowContents2(1) = StrDup(iDescription - Len(Trim(CStr(jnDataView(iCounter2).Item("")))), "")
                        strRowContents2(2) = Trim(CStr(jnDataView(iCounter2).Item("")))
                        strRowContents2(3) = StrDup(iGroupDN - Len(Trim(CStr(jnDataView(iCounter2).Item("")))), "")
                        strRowContents2(4) = Trim(CStr(jnDataView(iCounter2).Item("")))
                        strText = clsMarkup.GetEmailTableRow(strRowContents2)
                        strTitle = strTitle & strText & ""
                    End If
                Next iCounter2
            Next iCounter

            ' The subject text is the same one the list-all handler uses.
            Dim strSubject As String = clsMarkup.GetEmailSubject() & "List All Groups and Users"
            Dim bSaved As Boolean = CreateNewMessage(strSubject, strTitle, 1)
            PresentMessage(strSubject, True)
        Catch ex As Exception
            NotifyUser("Error getting a list of groups and users.")
            DisplayErrorMessage("" & ex.Message)
        End Try
    End Sub

End Class
