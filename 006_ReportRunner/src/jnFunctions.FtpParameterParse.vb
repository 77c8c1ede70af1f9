' Two independent string helpers live here: one pulls a named section (folder, file name, server
' or user) out of a command string whose parts are separated by Chr(1) and tagged by trailing
' marker text, and one trims text and turns HTML-style character references into the characters
' they name. Neither keeps state between calls, and neither calls the other. The Option Compare
' Text setting on this line makes the parser's marker tests and its Select Case on the parameter
' name ignore letter case. The decoder reads global flags only to decide whether to write a debug
' log entry. It reports its own failures through Log_Error instead of throwing.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine

Imports CrystalDecisions

Imports System.Data.SqlClient


Imports System.Net.Http
Imports System.Security.Cryptography


Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar

Partial Module jnFunctions

    ''' <summary>
    ''' Returns one section of the command as text. An element that ends in a marker sets where a
    ''' section starts. Each section then runs up to the element before the next section's start, in
    ''' the fixed order Folder, Name, Server, User, and User runs to the last element. Example:
    ''' splitting into "A\she", "B", "CName", "D\spw", "EUser" gives starts 0, 2, 3 and 4, so Folder
    ''' is "A" CRLF "B", Name is "C", Server is "D" and User is "E".
    ''' </summary>
    Public Function jnFTPOrSharepointParameterParse(strCommandIn As String, strParmName As String) As String
        'ParmNames are Folder, Name, Server, User
        Dim intFolderSectionStart As Integer = 0, intFilenameSectionStart As Integer = 0, intServerSectionStart As Integer = 0, intUserNameSectionStart As Integer = 0
        Dim chc As Integer
        Dim strFolder As String = ""
        Dim strFileName As String = ""
        Dim strServer As String = ""
        Dim strUserName As String = ""

        Dim chn As Integer
        Dim ch As Integer = 0
        Dim aryChars() As String
        ' String.Split here is the instance method, so a Nothing command throws
        ' NullReferenceException. A command with no Chr(1) gives a one-element array.
        aryChars = strCommandIn.Split(Chr(1))
        strFolder = ""
        strFileName = ""
        strServer = ""
        strUserName = ""
        ch = aryChars.Count - 1
        For chn = 0 To ch
            ' Each test looks only at the last four characters, so any element whose text ends in
            ' those letters counts: "FileName" marks the Name section and keeps "File". The four
            ' tests run one after another on the same, already shortened element, so "xName\she"
            ' loses both markers and starts both sections at that element. A marker seen again
            ' later in the list moves that start to the later element.
            If Trim(Right(aryChars(chn), 4)) = "\she" Then intFolderSectionStart = chn : aryChars(chn) = aryChars(chn).Substring(0, aryChars(chn).Length - 4)
            If Trim(Right(aryChars(chn), 4)) = "Name" Then intFilenameSectionStart = chn : aryChars(chn) = aryChars(chn).Substring(0, aryChars(chn).Length - 4)
            If Trim(Right(aryChars(chn), 4)) = "\spw" Then intServerSectionStart = chn : aryChars(chn) = aryChars(chn).Substring(0, aryChars(chn).Length - 4)
            If Trim(Right(aryChars(chn), 4)) = "User" Then intUserNameSectionStart = chn : aryChars(chn) = aryChars(chn).Substring(0, aryChars(chn).Length - 4)
        Next
        chc = ch
        ' Every element in a range is appended with a trailing CRLF, so a section spanning several
        ' elements comes back as separate lines. The range is empty when the next section's start
        ' is not greater than this one.
        For chn = intFolderSectionStart To intFilenameSectionStart - 1
            strFolder = strFolder & aryChars(chn) & vbCrLf
        Next


        For chn = intFilenameSectionStart To intServerSectionStart - 1
            strFileName = strFileName & aryChars(chn) & vbCrLf
        Next
        For chn = intServerSectionStart To intUserNameSectionStart - 1
            strServer = strServer & aryChars(chn) & vbCrLf
        Next
        ' With no User marker the start stays 0, so User takes the whole command from element 0 to
        ' the last.
        For chn = intUserNameSectionStart To chc
            strUserName = strUserName & aryChars(chn) & vbCrLf
        Next
        Dim strRV As String
        ' Under Option Compare Text, "folder" or "NAME" select the same branches as their
        ' capitalised forms. Any other name returns an empty string.
        Select Case strParmName
            Case "Folder"
                ' String.Trim also drops the vbCrLf added after the section's last element.
                strRV = strFolder.Trim()
            Case "Name"
                strRV = strFileName.Trim()
            Case "Server"
                strRV = strServer.Trim()
            Case "User"
                strRV = strUserName.Trim()
            Case Else
                strRV = ""
        End Select
        jnFTPOrSharepointParameterParse = strRV

    End Function

    ''' <summary>
    ''' Returns the trimmed input with each listed character reference replaced by its character,
    ''' using one Replace call per reference in the fixed order below. Input with no "&amp;" is only
    ''' trimmed. On any exception the error is logged and the trimmed input is returned instead of
    ''' throwing. VB Trim strips leading and trailing spaces, and a Nothing input comes back as an
    ''' empty string.
    ''' </summary>
    Friend Function jnReplaceCharacterReferencesInText(strInput As String) As String
        Dim strOutput As String = ""
        Try
            ' Trimming strInput itself matters. The fallback value returned from the Catch block
            ' and the before/after comparison after the Try block both use the trimmed text, so
            ' trimming alone never counts as a replacement.
            strInput = Trim(strInput)
            strOutput = Trim(strInput)
            ' InStr gives a 1-based position, or 0 when nothing is found, and a nonzero Integer
            ' converts to True. The whole table is therefore skipped when no "&" is present.
            If InStr(strOutput, "&") Then
                ' Replace compares case-sensitively by default, whatever Option Compare says. That
                ' is what keeps each pair such as "&aacute;" and "&Aacute;" mapped to its own
                ' letter.
                strOutput = Replace(strOutput, "&quot;", Chr(34))
                strOutput = Replace(strOutput, "&lt;", Chr(60))
                strOutput = Replace(strOutput, "&gt;", Chr(62))
                ' Numeric references are matched as whole literal strings, so only the numbers
                ' listed here are decoded. Forms such as "&#x22;" pass through unchanged.
                strOutput = Replace(strOutput, "&#34;", Chr(34))
                strOutput = Replace(strOutput, "&#60;", Chr(60))
                strOutput = Replace(strOutput, "&#62;", Chr(62))
                ' Runs after the &quot;, &lt; and &gt; lines, so "&amp;lt;" ends as "&lt;". Named
                ' references listed below this line are decoded a second time: "&amp;eacute;"
                ' becomes "&eacute;" here and then é further down.
                strOutput = Replace(strOutput, "&amp;", Chr(38))
                strOutput = Replace(strOutput, "&#38;", Chr(38))
                ' Chr values above 127 are converted through the current thread's ANSI code page,
                ' so the character they produce can vary by system. ChrW values are fixed Unicode
                ' code points.
                strOutput = Replace(strOutput, "&#160;", Chr(160))
                strOutput = Replace(strOutput, "&#804;", ChrW(804))
                strOutput = Replace(strOutput, "&#826;", ChrW(826))
                strOutput = Replace(strOutput, "&aacute;", Chr(225))
                strOutput = Replace(strOutput, "&Aacute;", Chr(193))
                strOutput = Replace(strOutput, "&acirc;", Chr(226))
                strOutput = Replace(strOutput, "&Acirc;", Chr(194))
                strOutput = Replace(strOutput, "&aelig;", Chr(230))
                strOutput = Replace(strOutput, "&AElig;", Chr(198))
                strOutput = Replace(strOutput, "&agrave;", Chr(224))
                strOutput = Replace(strOutput, "&Agrave;", Chr(192))
                strOutput = Replace(strOutput, "&alpha;", ChrW(945))
                strOutput = Replace(strOutput, "&Alpha;", ChrW(913))
                strOutput = Replace(strOutput, "&aring;", Chr(229))
                strOutput = Replace(strOutput, "&Aring;", Chr(197))
                strOutput = Replace(strOutput, "&atilde;", Chr(227))
                strOutput = Replace(strOutput, "&Atilde;", Chr(195))
                strOutput = Replace(strOutput, "&auml;", Chr(228))
                strOutput = Replace(strOutput, "&Auml;", Chr(196))
                strOutput = Replace(strOutput, "&beta;", ChrW(946))
                strOutput = Replace(strOutput, "&Beta;", ChrW(914))
                strOutput = Replace(strOutput, "&bull;", ChrW(8226))
                strOutput = Replace(strOutput, "&ccedil;", Chr(231))
                strOutput = Replace(strOutput, "&Ccedil;", Chr(199))
                strOutput = Replace(strOutput, "&cedil;", Chr(184))
                strOutput = Replace(strOutput, "&chi;", ChrW(967))
                strOutput = Replace(strOutput, "&Chi;", ChrW(935))
                strOutput = Replace(strOutput, "&copy;", Chr(169))
                strOutput = Replace(strOutput, "&cup;", ChrW(8839))
                strOutput = Replace(strOutput, "&cap;", ChrW(8745))
                strOutput = Replace(strOutput, "&lthan;", ChrW(8847))
                strOutput = Replace(strOutput, "&gthan;", ChrW(8848))
                strOutput = Replace(strOutput, "&#61;=", Chr(61))
                strOutput = Replace(strOutput, "&Delta;", ChrW(916))
                strOutput = Replace(strOutput, "&delta;", ChrW(948))
                strOutput = Replace(strOutput, "&deg;", Chr(176))
                strOutput = Replace(strOutput, "&divide;", Chr(247))
                strOutput = Replace(strOutput, "&#39;'", Chr(39))
                strOutput = Replace(strOutput, "&eacute;", Chr(233))
                strOutput = Replace(strOutput, "&Eacute;", Chr(201))
                strOutput = Replace(strOutput, "&ecirc;", Chr(234))
                strOutput = Replace(strOutput, "&Ecirc;", Chr(202))
                strOutput = Replace(strOutput, "&egrave;", Chr(232))
                strOutput = Replace(strOutput, "&Egrave;", Chr(200))
                strOutput = Replace(strOutput, "&Eta;", ChrW(919))
                strOutput = Replace(strOutput, "&eta;", ChrW(951))
                strOutput = Replace(strOutput, "&eth;", Chr(240))
                strOutput = Replace(strOutput, "&ETH;", Chr(208))
                strOutput = Replace(strOutput, "&euml;", Chr(235))
                strOutput = Replace(strOutput, "&Euml;", Chr(203))
                strOutput = Replace(strOutput, "&iquest;", Chr(191))
                strOutput = Replace(strOutput, "&iexcl;", Chr(161))
                strOutput = Replace(strOutput, "&fnof;", ChrW(402))
                strOutput = Replace(strOutput, "&Ffnof;", ChrW(402))
                strOutput = Replace(strOutput, "&gamma;", ChrW(947))
                strOutput = Replace(strOutput, "&Gamma;", ChrW(915))
                strOutput = Replace(strOutput, "&iexcl;", Chr(161))
                strOutput = Replace(strOutput, "&iquest;", Chr(191))
                strOutput = Replace(strOutput, "&iota;", ChrW(953))
                strOutput = Replace(strOutput, "&Iota;", ChrW(921))
                strOutput = Replace(strOutput, "&iacute;", Chr(237))
                strOutput = Replace(strOutput, "&Iacute;", Chr(205))
                strOutput = Replace(strOutput, "&icirc;", Chr(238))
                strOutput = Replace(strOutput, "&Icirc;", Chr(206))
                strOutput = Replace(strOutput, "&igrave;", Chr(236))
                strOutput = Replace(strOutput, "&Igrave;", Chr(204))
                strOutput = Replace(strOutput, "&iuml;", Chr(239))
                strOutput = Replace(strOutput, "&Iuml;", Chr(207))
                strOutput = Replace(strOutput, "&kappa;", ChrW(954))
                strOutput = Replace(strOutput, "&Kappa;", ChrW(922))
                strOutput = Replace(strOutput, "&lambda;", ChrW(955))
                strOutput = Replace(strOutput, "&Lambda;", ChrW(923))
                strOutput = Replace(strOutput, "&laquo;", Chr(171))
                strOutput = Replace(strOutput, "&lArr;", ChrW(8656))
                ' These quote mappings, along with the dash and trade lines below, use Chr codes
                ' 145 to 153. Those codes give the expected characters only under a code page that
                ' places them there, such as Windows-1252.
                strOutput = Replace(strOutput, "&lsquo;", Chr(145))
                strOutput = Replace(strOutput, "&rsquo;", Chr(146))
                strOutput = Replace(strOutput, "&lsaquo;", ChrW(8249))
                strOutput = Replace(strOutput, "&raquo;", Chr(187))
                strOutput = Replace(strOutput, "&rArr;", ChrW(8658))
                strOutput = Replace(strOutput, "&rsaquo;", ChrW(8250))
                strOutput = Replace(strOutput, "&ldquo;", Chr(147))
                strOutput = Replace(strOutput, "&rdquo;", Chr(148))
                strOutput = Replace(strOutput, "&mdash;", Chr(151))
                strOutput = Replace(strOutput, "&mu;", ChrW(956))
                strOutput = Replace(strOutput, "&Mu;", ChrW(924))
                strOutput = Replace(strOutput, "&ndash;", Chr(150))
                strOutput = Replace(strOutput, "&ne;", ChrW(8800))
                strOutput = Replace(strOutput, "&ni;", ChrW(8715))
                ' Each pattern ends in its semicolon, so a shorter name such as "&not;" cannot
                ' match inside "&notin;". Among the named references, only their position relative
                ' to the &amp; line affects the result.
                strOutput = Replace(strOutput, "&not;", Chr(172))
                strOutput = Replace(strOutput, "&notin;", ChrW(8713))
                strOutput = Replace(strOutput, "&nsub;", ChrW(8836))
                strOutput = Replace(strOutput, "&ntilde;", Chr(241))
                strOutput = Replace(strOutput, "&Ntilde;", Chr(209))
                strOutput = Replace(strOutput, "&nu;", ChrW(957))
                strOutput = Replace(strOutput, "&Nu;", ChrW(925))
                strOutput = Replace(strOutput, "&oacute;", Chr(243))
                strOutput = Replace(strOutput, "&Oacute;", Chr(211))
                strOutput = Replace(strOutput, "&ocirc;", Chr(244))
                strOutput = Replace(strOutput, "&Ocirc;", Chr(212))
                strOutput = Replace(strOutput, "&oelig;", ChrW(339))
                strOutput = Replace(strOutput, "&OElig;", ChrW(338))
                strOutput = Replace(strOutput, "&ograve;", Chr(242))
                strOutput = Replace(strOutput, "&Ograve;", Chr(210))
                strOutput = Replace(strOutput, "&oslash;", Chr(248))
                strOutput = Replace(strOutput, "&Oslash;", Chr(216))
                strOutput = Replace(strOutput, "&otilde;", Chr(245))
                strOutput = Replace(strOutput, "&Otilde;", Chr(213))
                strOutput = Replace(strOutput, "&ouml;", Chr(246))
                strOutput = Replace(strOutput, "&Ouml;", Chr(214))
                strOutput = Replace(strOutput, "&omega;", ChrW(969))
                strOutput = Replace(strOutput, "&Omega;", ChrW(937))
                strOutput = Replace(strOutput, "&omicron;", ChrW(959))
                strOutput = Replace(strOutput, "&Omicron;", ChrW(927))
                strOutput = Replace(strOutput, "&ordf;", Chr(170))
                strOutput = Replace(strOutput, "&ordm;", Chr(186))
                strOutput = Replace(strOutput, "&para;", Chr(182))
                strOutput = Replace(strOutput, "&part;", ChrW(8706))
                strOutput = Replace(strOutput, "&permil;", ChrW(8240))
                strOutput = Replace(strOutput, "&phi;", ChrW(966))
                strOutput = Replace(strOutput, "&Phi;", ChrW(934))
                strOutput = Replace(strOutput, "&pi;", ChrW(960))
                strOutput = Replace(strOutput, "&Pi;", ChrW(928))
                strOutput = Replace(strOutput, "&piv;", ChrW(982))
                strOutput = Replace(strOutput, "&plusmn;", Chr(177))
                strOutput = Replace(strOutput, "&pound;", Chr(163))
                strOutput = Replace(strOutput, "&prime;", ChrW(8242))
                strOutput = Replace(strOutput, "&Prime;", ChrW(8243))
                strOutput = Replace(strOutput, "&prod;", ChrW(8719))
                strOutput = Replace(strOutput, "&prop;", ChrW(8733))
                strOutput = Replace(strOutput, "&psi;", ChrW(968))
                strOutput = Replace(strOutput, "&Psi;", ChrW(936))
                strOutput = Replace(strOutput, "&rho;", ChrW(961))
                strOutput = Replace(strOutput, "&Rho;", ChrW(929))
                strOutput = Replace(strOutput, "&reg;", Chr(174))
                strOutput = Replace(strOutput, "&scaron;", ChrW(353))
                strOutput = Replace(strOutput, "&Scaron;", ChrW(352))
                strOutput = Replace(strOutput, "&sect;", Chr(167))
                strOutput = Replace(strOutput, "&sigmaf;", ChrW(962))
                strOutput = Replace(strOutput, "&sigma;", ChrW(963))
                strOutput = Replace(strOutput, "&Sigma;", ChrW(931))
                strOutput = Replace(strOutput, "&sim;", ChrW(732))
                strOutput = Replace(strOutput, "&szlig;", Chr(223))
                strOutput = Replace(strOutput, "&thetasym;", ChrW(877))
                strOutput = Replace(strOutput, "&tau;", ChrW(964))
                strOutput = Replace(strOutput, "&Tau;", ChrW(932))
                strOutput = Replace(strOutput, "&theta;", ChrW(952))
                strOutput = Replace(strOutput, "&Theta;", ChrW(920))
                strOutput = Replace(strOutput, "&thorn;", Chr(254))
                strOutput = Replace(strOutput, "&THORN;", Chr(222))
                strOutput = Replace(strOutput, "&tilde;", Chr(126))
                strOutput = Replace(strOutput, "&times;", Chr(215))
                strOutput = Replace(strOutput, "&trade;", Chr(153))
                strOutput = Replace(strOutput, "&uacute;", Chr(250))
                strOutput = Replace(strOutput, "&Uacute;", Chr(218))
                strOutput = Replace(strOutput, "&uarr;", ChrW(8593))
                strOutput = Replace(strOutput, "&uArr;", ChrW(8657))
                strOutput = Replace(strOutput, "&ucirc;", Chr(251))
                strOutput = Replace(strOutput, "&Ucirc;", Chr(219))
                strOutput = Replace(strOutput, "&ugrave;", Chr(249))
                strOutput = Replace(strOutput, "&Ugrave;", Chr(217))
                strOutput = Replace(strOutput, "&uml;", Chr(168))
                strOutput = Replace(strOutput, "&upsih;", ChrW(978))
                strOutput = Replace(strOutput, "&upsilon;", ChrW(965))
                strOutput = Replace(strOutput, "&Upsilon;", ChrW(933))
                strOutput = Replace(strOutput, "&uuml;", Chr(252))
                strOutput = Replace(strOutput, "&Uuml;", Chr(220))
                strOutput = Replace(strOutput, "&xi;", ChrW(958))
                strOutput = Replace(strOutput, "&Xi;", ChrW(926))
                strOutput = Replace(strOutput, "&yacute;", Chr(253))
                strOutput = Replace(strOutput, "&Yacute;", Chr(221))
                strOutput = Replace(strOutput, "&yen;", Chr(165))
                strOutput = Replace(strOutput, "&yuml;", Chr(255))
                strOutput = Replace(strOutput, "&Yuml;", ChrW(376))
                strOutput = Replace(strOutput, "&zeta;", ChrW(950))
                strOutput = Replace(strOutput, "&Zeta;", ChrW(918))
            End If
        Catch ex As Exception
            ' The log text carries the trimmed input in quotes and the exception message.
            ' Returning that same trimmed input lets callers carry on with usable text.
            Log_Error(fTSI("Error In Function jnReplaceCharacterReferencesInText With Input " & SQuo & strInput & SQuo & vbCrLf & "Input Value Returned" & vbCrLf & Trim(ex.Message)))
            Return strInput
        Finally
        End Try
        ' A debug entry is written only when something was decoded, only when gblnFromService is
        ' False, and only when at least one of the four flags is set. It shows the text before and
        ' after decoding between <mailheading> tags.
        If strOutput <> strInput Then
            If (Not gblnFromService) AndAlso (g_blnAdHocRun OrElse g_blnLogging OrElse blnDebug OrElse g_blnDesignerDebugging) Then
                Log_Debug("Character References Replaced, Original String -<mailheading>" & strInput & "</mailheading>Final String -<mailheading>" & strOutput & "</mailheading>")
            End If
        End If
        Return strOutput
    End Function


End Module
