' Fills two module-level lookup tables that the rest of ReportRunner reads: jnCrystalFormatTypes,
' where each entry holds a short Code, a display Name, a Crystal ExportFormatType in crValue and a
' file extension in Ext, and jnCrystalDestinationTypes, which holds delivery targets. Format
' entries are written one after another by a running counter starting at index 52. Destinations
' are written at fixed indices 1 to 10. The nine email entries read their display names through
' jnRemove and may write a default back through jnStrReplace. These tables need to be loaded
' before any code looks up a format or destination by index or Code.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb 'for OLE
Imports System.Data.SqlClient 'for MSSQL.
Imports CrystalDecisions.CrystalReports.Engine 'External Object (Library)
Imports CrystalDecisions.Shared 'dll for print controls etc.
Imports LogicNP.ShellObjects 'External Object (Library)
Imports System.Speech 'Required for reading text.


Partial Module ReportRunner

    ''' <summary>
    ''' Writes literal values into the shared format and destination arrays, so calling it again
    ''' rewrites the same slots and repeats the email-name checks and their jnStrReplace and jnSpeak
    ''' calls.
    ''' </summary>
    Sub jnLoadJNRRBStructures()
        'Load all the structures here just because it makes the main x=1:x< xxx loop easier

        'Crystal exports
        Dim N As Integer = 50 'Give this a buffer, so that we can incorporate into excel structure
        ' The first format therefore goes to index 52, because N is 50 and becomes 52, and index
        ' 51 is skipped. Each later block adds 1 before it writes.
        N += 2
        ' RTF is entry 52. Each With block fills all four fields, so a maintainer adding a format
        ' should copy a whole block and keep the N += 1 in front of it.
        With jnCrystalFormatTypes(N)
            .Code = "RTF"
            .Name = "RTF"
            .crValue = CrystalDecisions.Shared.ExportFormatType.RichText
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RTFEDIT"
            .Name = "RTF (editable)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.EditableRTF
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "ACC"
            .Name = "MS Access (.mdb)"
            ' NoFormat is stored for entries that have no matching Crystal export type in this
            ' table. Code that exports by crValue has to deal with that value itself.
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "mdb"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "TXT"
            .Name = "Text"
            .crValue = CrystalDecisions.Shared.ExportFormatType.Text
            ' Ext is a literal for each entry and is not derived from crValue. Here a Text export
            ' stores "rpt", so change the extension string itself if an output file name must
            ' differ.
            .Ext = "rpt"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "CSVQT"
            .Name = "csv - quotes"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CharacterSeparatedValues
            ' Shares the RTF extension with entry 52 but carries EditableRTF, so the two entries
            ' differ only in crValue.
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "CSV"
            .Name = "Delimited csv"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CharacterSeparatedValues
            .Ext = "csv"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "TSV"
            .Name = "Tab Separated Values"
            .crValue = CrystalDecisions.Shared.ExportFormatType.TabSeperatedText
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "TXTEDIT"
            .Name = "Text (Editable)" 'only available in crystal reports 7,8.5,9
            .crValue = CrystalDecisions.Shared.ExportFormatType.Text
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "HTMLF"
            .Name = "HTML (Frames 3.2)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.HTML32
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' This is entry 61, and it has the same Code, HTMLF, as entry 60. A search by Code
            ' alone cannot tell them apart. They differ only in Name and in HTML32 versus HTML40.
            .Code = "HTMLF"
            .Name = "HTML(Frames 4.0)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.HTML40
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EXL"
            .Name = "Microsoft Excel (.xls) 97-2007"
            .crValue = CrystalDecisions.Shared.ExportFormatType.Excel
            .Ext = "xls"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "LOTUS"
            .Name = "LotusWK4 (WK4)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' Entries 63 and 64 both use the Code LOTUS and both use NoFormat. Only the Name tells
            ' WK4 from WK3.
            .Code = "LOTUS"
            .Name = "LotusWK3 (WK3)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "MSWRD"
            .Name = "MS Word (.doc)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.WordForWindows
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RECORDSEP"
            .Name = "Record Style (Separated)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RECORDNS"
            .Name = "Record Style (No Separator)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "PDF"
            .Name = "Adobe Acrobat (PDF)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
            .Ext = "pdf"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "PPT"
            .Name = "Powerpoint (PPT)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RTFA4"
            .Name = "Rich Text (A4)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.RichText
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RTFBOND"
            .Name = "Rich Text (Bond)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.RichText
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "XML"
            .Name = "XML"
            .crValue = CrystalDecisions.Shared.ExportFormatType.Xml
            .Ext = "xml"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "OUTLOOKMAIL"
            .Name = "Exchange"
            ' From OUTLOOKMAIL (entry 73) on, most entries store CrystalReport as crValue.
            ' Delivery-style codes such as mail, disk, fax and FTP sit in the same array as file
            ' formats.
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "MAPIMAIL"
            .Name = "MicrosoftMail"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "LOTUSNOTES"
            .Name = "LotusDomino"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "DISK"
            .Name = "DiskFile"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' Stored like the other delivery entries, with CrystalReport as crValue and RTF as the
            ' extension.
            .Code = "FAX" 'dud no fax available, so point to disk
            .Name = "MicrosoftFax"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "NOTESEMAIL"
            .Name = "ConnectionLogonProperties Notes" 'bug on older Crystal 8.5 (as below for some older versions of Crystal)
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "MAPIMAILATT"
            .Name = "Microsoft Outlook"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "MAPIMAILTXT"
            .Name = "Microsoft Outlook (Body)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "DOMINOEMAIL"
            .Name = "ConnectionLogonProperties Domino Mail"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' The Code is spelled EXHCHANGEEMAIL, and any lookup must use that exact text. Under
            ' Option Compare Text, only letter case may differ.
            .Code = "EXHCHANGEEMAIL"
            .Name = "Exchange Mail"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "SMB"
            .Name = "Sourcebook"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FTP"
            .Name = "FTP (Via LAN)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FTPOUT"
            .Name = "Sharepoint (FTP)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RTFSAP"
            .Name = "Rich Text (SAP)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "mht"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RTFGE"
            .Name = "Rich Text (GE)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "mht"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' The number in the Code does not match the array index. Counting from 52, FMT37 goes
            ' to index 88, FMT47 goes to 98, and the email entries follow at 99.
            .Code = "FMT37"
            .Name = "Format 37"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT38"
            .Name = "Format 38"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT39"
            .Name = "Format 39"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT40"
            .Name = "Format 40"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT41"
            .Name = "Format 41"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT42"
            .Name = "Format 42"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT43"
            .Name = "Format 43"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT44"
            .Name = "Format 44"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT45"
            .Name = "Format 45"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT46"
            .Name = "Format 46"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT47"
            .Name = "Format 47"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With

        'email
        N += 1
        ' EMAIL1 is entry 99. Its default Name is "Email 1", and it is replaced by the text that
        ' jnRemove returns for section EMAILFORMATS, key EMAILNAME1, unless that text is SMTPMAIL.
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL1"
            .Name = "Email 1"
            ' Option Compare Text makes this test case-insensitive, so "smtpmail" also takes the
            ' Else branch. When the test passes, jnRemove is called a second time to get the value
            ' that is stored. For example, a return of "Sales" makes the Name "Sales".
            If jnRemove("EMAILFORMATS", "EMAILNAME1") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME1")
            Else
                ' On SMTPMAIL the Name keeps its default, and jnStrReplace is passed
                ' "EMAILFORMATS", "EMAILNAME1" and "Email 1". jnSpeak is then called with the beep
                ' flag.
                jnStrReplace("EMAILFORMATS", "EMAILNAME1", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL2"
            .Name = "Email 2"
            ' Same test as for EMAIL1 but on key EMAILNAME2. Each email block uses its own key, so
            ' a matching key has to be edited with any renumbering.
            If jnRemove("EMAILFORMATS", "EMAILNAME2") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME2")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME2", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL3"
            .Name = "Email 3"
            ' EMAIL3, entry 101, follows the same read, compare and write-back steps on key
            ' EMAILNAME3.
            If jnRemove("EMAILFORMATS", "EMAILNAME3") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME3")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME3", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL4"
            .Name = "Email 4"
            ' EMAIL4, entry 102, uses key EMAILNAME4. Its fallback name "Email 4" is what
            ' jnStrReplace receives.
            If jnRemove("EMAILFORMATS", "EMAILNAME4") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME4")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME4", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL5"
            .Name = "Email 5"
            ' EMAIL5, entry 103, on key EMAILNAME5. Whichever branch runs, crValue and Ext below
            ' are always CrystalReport and RTF.
            If jnRemove("EMAILFORMATS", "EMAILNAME5") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME5")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME5", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL6"
            .Name = "Email 6"
            ' EMAIL6, entry 104, on key EMAILNAME6.
            If jnRemove("EMAILFORMATS", "EMAILNAME6") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME6")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME6", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL7"
            .Name = "Email 7"
            ' EMAIL7, entry 105, on key EMAILNAME7.
            If jnRemove("EMAILFORMATS", "EMAILNAME7") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME7")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME7", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL8"
            .Name = "Email 8"
            ' EMAIL8, entry 106, on key EMAILNAME8.
            If jnRemove("EMAILFORMATS", "EMAILNAME8") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME8")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME8", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        'email
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "EMAIL9"
            .Name = "Email 9"
            ' EMAIL9 is the last email entry, at index 107. Adding a tenth email block would shift
            ' every later format up by one index.
            If jnRemove("EMAILFORMATS", "EMAILNAME9") <> "SMTPMAIL" Then
                .Name = jnRemove("EMAILFORMATS", "EMAILNAME9")
            Else
                jnStrReplace("EMAILFORMATS", "EMAILNAME9", .Name)
                jnSpeak(jnSFlags.jnFBeepOn)
            End If
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        N += 1
        With jnCrystalFormatTypes(N)
            ' FMT57 lands at index 108, right after the nine email entries. The index again does
            ' not match the number in the Code.
            .Code = "FMT57"
            .Name = "Format 57"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT58"
            .Name = "Format 58"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "FMT59"
            .Name = "Format 59"
            .crValue = CrystalDecisions.Shared.ExportFormatType.NoFormat
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' The spreadsheet and presentation entries from here through XLSX store CrystalReport
            ' with an RTF extension and no Excel export type. Any real format handling for them
            ' has to come from Code-based logic elsewhere.
            .Code = "XLSGE"
            .Name = "Excel (GE)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "XLSEGM"
            .Name = "Excel (Syvero Electric)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "PPTEGM"
            .Name = "Powerpoint (Syvero Electric)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "XLS3"
            .Name = "Excel (.xls) 97-2007"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            ' Entry 115. The Name marks a 24-hour Excel variant, but the stored fields are the
            ' same as XLS3 except for Code and Name.
            .Code = "EXL24"
            .Name = "Microsoft Excel 24-Hour (.xls)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "XLSX"
            .Name = "MS Excel (.xlsx) 2007-2016" 'it was a bug in cr 8, 8.5, I believe this means to say an XML or HTML 4.0 style export
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "PDFB"
            .Name = "Adobe Acrobat B (Bitmapped)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "RTF"
        End With

        N += 1
        With jnCrystalFormatTypes(N)
            ' OpenOffice is entry 118 and stores its own odt extension, though its crValue is
            ' still CrystalReport.
            .Code = "ODT"
            .Name = "OpenOffice"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "odt"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "JRL"
            .Name = "JAR - Text (ALF)"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "JRL"
        End With

        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RPTR"
            .Name = "Crystal Report Read-Only (.rptr)"
            ' RPTR is entry 120, and its crValue is the dedicated read-only report export type.
            .crValue = CrystalDecisions.Shared.ExportFormatType.RPTR
            .Ext = "rptr"
        End With
        N += 1
        With jnCrystalFormatTypes(N)
            .Code = "RPT"
            .Name = "Crystal Report (.rpt)"
            ' RPT is the last format, at index 121. The format array must accept index 121, or
            ' this assignment throws an index-out-of-range exception at load.
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
            .Ext = "rpt"
        End With

        'Destinations (.Code should be same as .Name ,, refer: EmailDomainString()
        'this is the exchange option
        jnCrystalDestinationTypes(1).Code = "EXCHANGE" 'change this to mailto to be more correct (lvl1 and lvl2 for exchange is the same though
        jnCrystalDestinationTypes(1).Name = "Exchange" 'don`t change this part
        jnCrystalDestinationTypes(1).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        jnCrystalDestinationTypes(2).Code = "DISK"
        jnCrystalDestinationTypes(2).Name = "Disk"
        ' Every destination, including Disk, stores CrystalReport. crValue does not tell
        ' destinations apart, so Code or index has to be used.
        jnCrystalDestinationTypes(2).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport 'Undefined value
        jnCrystalDestinationTypes(3).Code = "LOTUSDOMINO"
        jnCrystalDestinationTypes(3).Name = "LotusDomino"
        jnCrystalDestinationTypes(3).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        jnCrystalDestinationTypes(4).Code = "MICROSOFTMAIL"
        jnCrystalDestinationTypes(4).Name = "MicrosoftMail"
        jnCrystalDestinationTypes(4).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        ' The With form here has the same effect as the direct assignments used for the other
        ' slots.
        With jnCrystalDestinationTypes(5)
            .Code = "FAX" 'fax option
            .Name = "FAX"
            .crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        End With
        jnCrystalDestinationTypes(6).Code = "SAPEMAIL"
        jnCrystalDestinationTypes(6).Name = "SapEmail"
        jnCrystalDestinationTypes(6).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        jnCrystalDestinationTypes(7).Code = "DEST7"
        jnCrystalDestinationTypes(7).Name = "Destination 7"
        jnCrystalDestinationTypes(7).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        jnCrystalDestinationTypes(8).Code = "DEST8"
        jnCrystalDestinationTypes(8).Name = "Destination 8"
        jnCrystalDestinationTypes(8).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        jnCrystalDestinationTypes(9).Code = "DEST9"
        ' Slot 9 stores "DEST9" as its Name, which matches its Code, while slots 7, 8 and 10 use
        ' "Destination n".
        jnCrystalDestinationTypes(9).Name = "DEST9"
        jnCrystalDestinationTypes(9).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport
        ' Slot 10 is the highest destination index written. Adding one means writing index 11 and
        ' checking that the array allows it.
        jnCrystalDestinationTypes(10).Code = "DEST10"
        jnCrystalDestinationTypes(10).Name = "Destination 10"
        jnCrystalDestinationTypes(10).crValue = CrystalDecisions.Shared.ExportFormatType.CrystalReport

    End Sub


End Module
