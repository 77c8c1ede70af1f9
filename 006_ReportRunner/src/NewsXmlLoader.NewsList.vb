' Reads a news XML source into a table and walks its rows in view order. It returns the trimmed
' text of column 7 for each row whose column 4 is blank, until a licensing check fires. Rows whose
' column 2 names a licensed feature may enable the main form's toolbar button, depending on the
' giSites bit flags and the product short name. Once that happens, usedVersion stays True for the
' rest of the loop, so no later rows are added. Under Option Compare Text, the = and InStr
' comparisons ignore case, while the String.Equals calls still compare exactly.
Option Compare Text

Imports System.Xml.XPath
Imports System.IO

Partial Module NewsXmlLoader

    ''' <summary>
    ''' Returns an ArrayList of strings, which is empty when the view has no rows or every row is
    ''' excluded.
    ''' </summary>
    Public Function LoadNewsXml(ByVal strXMLFileName As String) As ArrayList

        ' Set when a feature row enables the button and never cleared afterward, so it also stops
        ' news collection from that row onward.
        Dim usedVersion As Boolean = False

        'get ready to load the file contents
        Dim tmpNewsList As New ArrayList

        'load the file
        Dim strXMLData, strCollumnSort As String
        strXMLData = strXMLFileName

        ' parse the file

        Dim Dtb As DataTable
        Dtb = jnNewData
        ' The file name is handed straight to jnXMLGetDataTable, and the table it yields is what
        ' this method reads.
        Dtb = jnXMLGetDataTable(strXMLData)

        Dim Dtv As DataView
        Dtv = jnNewDView(Dtb)

        ' sort parameters
        Dim strProgID As String = "", strUnique As String = ""

        'extract only the required parameters for this program, other for another program
        For I As Integer = 0 To (Dtv.Count - 1) Step 1

            ' Rows with a blank first column skip the licensing checks but still reach the news
            ' step below.
            If Not (Dtv.Item(I).Item(0).ToString.Trim = "") Then

                If jbXMLTagToEdition = True Then
                    ' When tags carry an edition, the first 15 characters are the program ID and
                    ' the remainder is the unique part; a value shorter than 15 characters makes
                    ' Substring throw.
                    strProgID = Dtv.Item(I).Item(0).ToString.Trim.Substring(0, 15)
                    strUnique = Dtv.Item(I).Item(0).ToString.Trim.Substring(15, Dtv.Item(I).Item(0).ToString.Trim.Length - 15)
                Else
                    strProgID = Dtv.Item(I).Item(0).ToString.Trim
                    strUnique = ""
                End If

                ' giSites is a bit mask: bit value 256 selects the AIT check, and 0 means no site
                ' filter, so the check also runs then; for example, 257 runs both this check and
                ' the ECG check below.
                If (giSites And 256) Or (giSites = 0) Then

                    If ((InStr(Dtv.Item(I).Item(2), "ADVREPWRITER")) And giBatchLicenseEdition) Then
                        'this is good to go

                        If frmMain.mnuEditions.Text.Equals("AIT PRO") = True Then
                            If gProductShortName.Equals("AIT") Then
                                frmMain.jbToolStripBtn.Enabled = True
                                usedVersion = True
                            End If

                        Else

                            If gProductShortName = "AIT" Then
                                frmMain.jbToolStripBtn.Enabled = True
                                usedVersion = True
                            End If

                        End If

                    End If
                End If

                ' Runs only when the program ID is exactly ECG, ignoring case, and bit value 1 of
                ' giSites is set.
                If strProgID = "ECG" And (giSites And 1) Then

                    If ((InStr(Dtv.Item(I).Item(2), "EREPORTING") And giBatchLicenseEdition)) Then
                        'this is good to go

                        If frmMain.mnuEditions.Text.Equals("ECG PRO") = True Then
                            If gProductShortName.Equals("ECG") Then
                                frmMain.jbToolStripBtn.Enabled = True
                                usedVersion = True
                            End If

                        Else
                            If gProductShortName = "ECG" Then
                                frmMain.jbToolStripBtn.Enabled = True
                                usedVersion = True
                            End If
                        End If

                    End If
                End If
                ' With no site filter and nothing matched yet, the product short name chooses
                ' which single feature keyword to look for.
                If giSites = 0 And Not usedVersion Then
                    Select Case gProductShortName
                        Case "ECG"

                            If ((InStr(Dtv.Item(I).Item(2), "EREPORTING") And giBatchLicenseEdition)) Then
                                'this is good to go

                                If frmMain.mnuEditions.Text.Equals("ECG PRO") = True Then
                                    If gProductShortName.Equals("ECG") Then
                                        frmMain.jbToolStripBtn.Enabled = True
                                        usedVersion = True
                                    End If

                                Else
                                    If gProductShortName = "ECG" Then
                                        frmMain.jbToolStripBtn.Enabled = True
                                        usedVersion = True
                                    End If
                                End If

                            End If
                        Case "AIT"
                            If ((InStr(Dtv.Item(I).Item(2), "ADVREPWRITER") And giBatchLicenseEdition)) Then
                                'this is good to go

                                If frmMain.mnuEditions.Text.Equals("AIT PRO") = True Then
                                    If gProductShortName.Equals("AIT") Then
                                        frmMain.jbToolStripBtn.Enabled = True
                                        usedVersion = True
                                    End If
                                Else
                                    If gProductShortName = "AIT" Then
                                        frmMain.jbToolStripBtn.Enabled = True
                                        usedVersion = True
                                    End If

                                End If

                            End If
                    End Select

                End If
            End If


            strCollumnSort = Dtv.Item(I).Item(4).ToString.Trim
            ' Only rows with a blank column 4 contribute news; any value there excludes the row.
            If strCollumnSort = "" Then ' then apply to all and keep going

                If Not usedVersion Then
                    ' add to the tmpNewsList

                    Dim strNewsText As String
                    ' Column 7 holds the news text; it is read even for rows whose first column
                    ' was blank.
                    strNewsText = Dtv.Item(I).Item(7).ToString.Trim

                    tmpNewsList.Add(strNewsText)

                End If
            End If
        Next

        Return tmpNewsList

    End Function

End Module
