' Reads a report runner command line into the shared jnCrystal object, then settles where the
' report output goes. jnRun_Viewer_Command_Line_Options requires oLogin.gDeveloperAuthorized;
' without it, or when jnReportRunCrystal2 accepts a line that lacks the report file marker, it
' closes the app, logs and calls jnHaltProcessing(4). Otherwise it takes the report file, record
' selection, credentials, DSN and database from text that follows marker constants. When an extra
' marker is present it also reads viewer, printer and output settings and up to thirty parameters.
' It then checks the output file and format as a pair, or falls back to choosing a file or to
' batch printing, and returns whether the caller should go on.
Option Explicit On

Imports System.Drawing.Printing
Imports System.Text
Imports System.Web
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.XML
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Windows.Forms
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.CommonControls
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer
Imports System.Data.SqlTypes
Imports Report_Runner.jnEnums
Imports Report_Runner.jnExtensions

Partial Module ReportRunner

    ''' <summary>
    ''' The jnCrystal properties set along the way are the main result. The Boolean only reports
    ''' whether to continue. It starts as True and is lowered in three places: the text test in the
    ''' report file branch, the output checks at the end, and the Catch block. Each option is found
    ''' by searching the whole command line for its own marker, so options may appear in any order.
    ''' </summary>
    Friend Function jnRun_Viewer_Command_Line_Options(ByVal strCommandLinePassed As String) As Boolean
        ' Assignments in the report file branch and in the output section at the end can overwrite
        ' this value, so a False set early can later be replaced by another result.
        Dim blnContinue As Boolean = True
        ' Each text check below receives blnDebug as its third argument. Every success test in
        ' this function compares against the same jnLogicalD(nki) value.
        Dim blnDebug As Boolean = jnLogicalD(nki)    '#TRUE makes sure that the program will !quit and go to top of error trap
        Try

            ' This developer check appears three times: here, again before the hidden options, and
            ' again before the viewer logo settings. This first check halts processing when it
            ' fails, so the later two only run for an authorized developer.
            If oLogin.gDeveloperAuthorized = True Then ' Sort of a secret decoder ring here. if user developer mode not unlocked, no command line options allowed

                ' This is true only when the command line lacks the report file marker nsu.s1837.
                ' As a result, the early exit below can only be taken by a command line that names
                ' no report file.
                Dim blnOkayToProcess As Boolean = jnTextNotContains(strCommandLinePassed, nsu.s1837)

                ' VB And does not short-circuit, so jnReportRunCrystal2 is called on every
                ' authorized pass, even when the file marker is present. Both results must be True
                ' to take the exit.
                If jnReportRunCrystal2(strCommandLinePassed) = True And blnOkayToProcess = True Then
                    ' The app is closed before the log entry and the halt, the same order the
                    ' unauthorized branch uses with its steps swapped.
                    CRAppClose()
                    jnWriteLog(jnRepFmt(nsma.s3581, Report_Runner.nsu.s1860, strCommandLinePassed))  '{PROCESS!}:ttl_product! bypassed running report per command line {COMMANDLINE}. The /runcrystal# was specified.
                    jnHaltProcessing(4)
                End If

            Else
                ' An unauthorized command line is logged with its full text and then dropped. No
                ' jnCrystal field is set on this path before the halt with code 4.
                jnWriteLog(jnRepFmt(nsma.s3630, Report_Runner.nsu.s1860, strCommandLinePassed))  '{PROCESS!}:ttl_product! is ignoring invalid command line {COMMANDLINE}. Developer must be logged in to use command line options.
                CRAppClose()
                jnHaltProcessing(4)
            End If
            ' Drops any connection jnCrystal holds before its file, DSN, database and credential
            ' fields are replaced below, so an old connection does not outlive the values it was
            ' opened with.
            jnCrystal.closedbconnection()

            ' Takes the text after the first occurrence of the file marker. The same
            ' jnTextBetweenFirst lookup, keyed by a different nsu marker, feeds every other option
            ' below.
            jnCrystal.pCrystalFileName = jnTextBetweenFirst(strCommandLinePassed, nsu.s1837)
            ' If the extracted name gives jnLogicalD(nki) on either the ncs.s573 test or the
            ' ncs.s574 test, only the name and blnContinue are set. All of the other parsing lives
            ' in the Else branch. The same pair of tests is used later to clear the record
            ' selection, DSN and database.
            If jnTextNotContains(jnCrystal.pCrystalFileName, ncs.s573, blnDebug) = jnLogicalD(nki) Or jnTextNotContains(jnCrystal.pCrystalFileName, ncs.s574, blnDebug) = jnLogicalD(nki) Then 'jnTextNotContains was .Contains WAS BROKEN SINCE COMMAND LINE IS / Uses not // in jnContains. Good Code though
                ' Rebuilds the file name by right-trimming the whole command line at the file
                ' marker, in place of the text between markers.
                jnCrystal.pCrystalFileName = jnTextRTrimString(strCommandLinePassed, nsu.s1837)

                ' blnContinue comes from a text test: whether the formatted message (file name,
                ' ncs.s2796, log file name) contains ncs.s1949, compared with jnOption(nki). No
                ' file is opened here.
                blnContinue = jnTextContains(jnRepFmt(nsma.s2053, jnCrystal.pCrystalFileName, ncs.s2796, nsu.s512 & jnProductLogFileName), ncs.s1949) = jnOption(nki)

            Else
                ' This branch logs the chosen report file and the product log file name before it
                ' reads the remaining options.
                jnWriteLog(jnRepFmt(nsma.s2044, jnCrystal.pCrystalFileName, ncs.s2796, nsu.s512 & jnProductLogFileName))
                ' Quotes are stripped from the record selection right after extraction. If the
                ' text then fails the paired test below, it is cleared to an empty string.
                jnCrystal.pCrystalRecordSelection = jnTextRemoveQuotes(jnTextBetweenFirst(strCommandLinePassed, nsu.s1838))

                If jnTextNotContains(jnCrystal.pCrystalRecordSelection, ncs.s573, blnDebug) = jnLogicalD(nki) Or jnTextNotContains(jnCrystal.pCrystalRecordSelection, ncs.s574, blnDebug) = jnLogicalD(nki) Then
                    jnCrystal.pCrystalRecordSelection = ""
                End If

                ' ID, password, language ID and DSN are read without checks here. The DSN, ID and
                ' password are examined in the steps that follow.
                jnCrystal.pCrystalID = jnTextBetweenFirst(strCommandLinePassed, nsu.s1839)
                jnCrystal.pCrystalPassword = jnTextBetweenFirst(strCommandLinePassed, nsu.s1840)
                jnCrystal.pCrystalLanguageID = jnTextBetweenFirst(strCommandLinePassed, nsu.s1841)
                jnCrystal.pCrystalDSN = jnTextBetweenFirst(strCommandLinePassed, nsu.s1842)

                ' A DSN that fails the paired test is cleared. That means it cannot set the DSN
                ' override flag in the next step.
                If jnTextNotContains(jnCrystal.pCrystalDSN, ncs.s573, blnDebug) = jnLogicalD(nki) Or jnTextNotContains(jnCrystal.pCrystalDSN, ncs.s574, blnDebug) = jnLogicalD(nki) Then 'jnTextNotContains was .Contains WAS BROKEN SINCE COMMAND LINE IS / Uses not // in jnContains. Good Code though
                    jnCrystal.pCrystalDSN = ""    'Passing a DSN is obsolete??
                End If

                ' Only a DSN that differs from nsu.s10 turns on pCrystalOverrideDSN. Inside that
                ' case, the credentials are cleared only when both of them pass the ncs.s573 test.
                If jnTextNotContains(jnCrystal.pCrystalDSN, nsu.s10, blnDebug) = jnLogicalD(nki) Then
                    jnCrystal.pCrystalOverrideDSN = jnDTRunExpression(nsu.s1844, ndt.sTrue, odOptions.Field)
                    ' With And, both the ID and the password must match. If only one matches, both
                    ' values are kept as extracted.
                    If jnTextContains(jnCrystal.pCrystalID, ncs.s573, blnDebug) = jnLogicalD(nki) And jnTextContains(jnCrystal.pCrystalPassword, ncs.s573, blnDebug) = jnLogicalD(nki) Then    'jnTextNotContains was .NotContains WAS BROKEN SINCE COMMAND LINE IS / Uses not // in jnContains. Good Code though
                        jnCrystal.pCrystalID = ""    'Reset in case not set
                        jnCrystal.pCrystalPassword = ""    'Reset in case not set
                    End If
                End If

                ' The database follows the DSN pattern: it is extracted, cleared if it fails the
                ' paired test, and marked as an override only when it differs from nsu.s10.
                jnCrystal.pCrystalDatabase = jnTextBetweenFirst(strCommandLinePassed, nsu.s1883)

                If jnTextNotContains(jnCrystal.pCrystalDatabase, ncs.s573, blnDebug) = jnLogicalD(nki) Or jnTextNotContains(jnCrystal.pCrystalDatabase, ncs.s574, blnDebug) = jnLogicalD(nki) Then 'jnTextNotContains was .Contains WAS BROKEN SINCE COMMAND LINE IS / Uses not // in jnContains. Good Code though
                    jnCrystal.pCrystalDatabase = ""    'accept junk? better to reset so connection does not override default connection.. error out later on? email warning ?
                End If

                If jnTextNotContains(jnCrystal.pCrystalDatabase, nsu.s10, blnDebug) = jnLogicalD(nki) Then
                    jnCrystal.pCrystalOverrideDatabase = jnDTRunExpression(nsu.s1881, ndt.sTrue, odOptions.Field)
                End If

                ' Only the lengths of the ID, password and DSN go to the log, never their text. VB
                ' And binds tighter than Or, so the entry is written when both the ID and the
                ' password are at or below jnLen0D(nki), or when the DSN alone is.
                If jnLongerThanZero(jnCrystal.pCrystalID) <= jnLen0D(nki) And jnLongerThanZero(jnCrystal.pCrystalPassword) <= jnLen0D(nki) Or jnLongerThanZero(jnCrystal.pCrystalDSN) <= jnLen0D(nki) Then 'Credentials will be picked up from table unless specified (overriden)
                    jnWriteLog(jnRepFmt(nsma.s3634, nsu.s1845, jnLong2String(jnLongerThanZero(jnCrystal.pCrystalID)), jnLong2String(jnLongerThanZero(jnCrystal.pCrystalPassword)), jnLong2String(jnLongerThanZero(jnCrystal.pCrystalDSN)) & nsu.s512))
                End If

                ' An ID longer than nlm.lMax1 together with a password longer than nlm.lMax500 is
                ' logged by length only and halts processing with code 4.
                If jnLongerThanZero(jnCrystal.pCrystalID) > nlm.lMax1 And jnLongerThanZero(jnCrystal.pCrystalPassword) > nlm.lMax500 Then
                    jnWriteLog(jnRepFmt(nsma.s3650, nsu.s1845, jnLong2String(jnLongerThanZero(jnCrystal.pCrystalID)), jnLong2String(jnLongerThanZero(jnCrystal.pCrystalPassword))))
                    jnHaltProcessing(4)
                End If

                ' These branches cover the two mixed cases: a short ID with a long password, or a
                ' long ID with a short password. Each sets pCrystalSetLogon from nsu.s1845 and
                ' nsu.s1846 joined in a different order. When both are short, neither branch runs
                ' and pCrystalSetLogon keeps its earlier value.
                If jnLongerThanZero(jnCrystal.pCrystalID) <= nlm.lMax1 And jnLongerThanZero(jnCrystal.pCrystalPassword) > nlm.lMax500 Then
                    jnCrystal.pCrystalSetLogon = jnDTRunExpression(nsu.s1845 & nsu.s1846, ndt.sTrue, odOptions.Field)    'Tells Crystal to ask for new ID and Pass even when both set? Are both set when seeing this?
                ElseIf jnLongerThanZero(jnCrystal.pCrystalID) > nlm.lMax1 And jnLongerThanZero(jnCrystal.pCrystalPassword) <= nlm.lMax500 Then
                    jnCrystal.pCrystalSetLogon = jnDTRunExpression(nsu.s1846 & nsu.s1845, ndt.sTrue, odOptions.Field)    'Tells Crystal to ask for new ID and Pass even when both set? Are both set when seeing this?
                End If
                '////////////////////////////////////////////////////////////////////////////////////HIDDEN OPTIONS
                If oLogin.gDeveloperAuthorized = True Then ' Sort of a secret decoder ring here. if user developer mode not unlocked, no command line options allowed
                    ' This value, taken from jnWriteLogOK with DisplayInProduct, only decides
                    ' whether each hidden option below writes its value to the log. The
                    ' assignments happen either way.
                    Dim blnDevOptionsUnlocked As Boolean = jnWriteLogOK(ndt.sdt.DisplayInProduct)

                    ' Every hidden option depends on the command line containing
                    ' jnEncode(ncs.s877). When it is absent, the empty Case Else leaves the
                    ' printer, panel, parameter and output fields with whatever values they
                    ' already had.
                    Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s877), blnDebug)
                        Case True
                            ' pCrystalSetParms is set here and tested later, just before the
                            ' thirty parameter slots are read.
                            jnCrystal.pCrystalSetParms = jnDTRunExpression(nsu.s1846 & nsu.s1847, ndt.sTrue, odOptions.Field)
                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s878), blnDebug)
                                Case True
                                    ' A printer marker supplies the printer name and sets
                                    ' print-only from nsu.s1853. Without the marker, the name
                                    ' resets to nsu.s10 and print-only is set from nsu.s1809.
                                    jnCrystal.pCrystalPrinterName = jnTextBetweenFirst(strCommandLinePassed, nsu.s1848)
                                    jnCrystal.pCrystalPrintOnly = jnDTRunExpression(nsu.s1853, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3636, nsu.s1846, jnCrystal.pCrystalPrinterName))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalPrinterName = nsu.s10    'reset to default for actions with securereport
                                    jnCrystal.pCrystalPrintOnly = jnDTRunExpression(nsu.s1809, ndt.sTrue, odOptions.Field)    'Possible to pass command line changeto reportnovalues to default before refresh
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s879), blnDebug)
                                Case True
                                    ' The number of copies is kept as text, taken from after
                                    ' nsu.s1849. It defaults to nsu.s13 when its marker is
                                    ' missing.
                                    jnCrystal.pCrystalPrinterCopies = jnTextBetweenFirst(strCommandLinePassed, nsu.s1849)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3637, nsu.s1846, jnCrystal.pCrystalPrinterCopies))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalPrinterCopies = nsu.s13    'Possible to pass command line changeto reportnovalues to default before refresh
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s880), blnDebug)
                                Case True
                                    ' Auto refresh is also kept as text and defaults to nsu.s14.
                                    jnCrystal.pCrystalAutoRefresh = jnTextBetweenFirst(strCommandLinePassed, nsu.s1850)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3638, nsu.s1846, jnCrystal.pCrystalAutoRefresh))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalAutoRefresh = nsu.s14    'Possible to pass command line changeto reportnovalues to default before refresh
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s881), blnDebug)
                                Case True
                                    ' The flag is set from the nsu.s1834 expression. The log shows
                                    ' the XML-encoded text that follows that marker, so the logged
                                    ' text and the stored flag come from different sources.
                                    jnCrystal.pCrystalHideWindowTitle = jnDTRunExpression(nsu.s1834, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3639, nsu.s1846, XmlEncode(jnTextBetweenFirst(strCommandLinePassed, nsu.s1834))))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalHideWindowTitle = jnDTRunExpression(nsu.s1855, ndt.sTrue, odOptions.Field)
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s882), blnDebug)
                                Case True
                                    ' The buzz-on-change flag is set from nsu.s1852 when its
                                    ' marker is present and from nsu.s1854 when it is absent. It
                                    ' is logged only in the present case.
                                    jnCrystal.pCrystalBuzzIfReportChangesDuringRefresh = jnDTRunExpression(nsu.s1852, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3640, nsu.s1846, nsu.s1852))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalBuzzIfReportChangesDuringRefresh = jnDTRunExpression(nsu.s1854, ndt.sTrue, odOptions.Field)
                            End Select

                            ' The parameter list is reset before any slot is added, so values from
                            ' an earlier fill do not mix with these. The reset runs even when
                            ' pCrystalSetParms does not match, which leaves the list in its reset
                            ' state.
                            jnResetCrystalParametersArrayList(jnCrystal.myParameterArrayList)    'Reset info first usually plugged from CRF but sometimes defined using parms command

                            If jnCrystal.pCrystalSetParms = jnLogicalD(nki) Then    'Dynamic select vs fixed expression (looks better)
                                ' Each slot is read from its own marker, and the markers are not
                                ' in numeric order. Slot 20 uses nsu.s1847, the same marker joined
                                ' into the pCrystalSetParms expression above. A missing marker
                                ' gives that slot whatever jnTextBetweenFirst returns.
                                jnCrystal.pCrystalParm1 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1856)    'Override set parameter values\lovs\arrays
                                jnCrystal.pCrystalParm2 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1857)    'Possible to pass parms in ANY order for now parmnum starts at prmpos1 through prmpos30
                                jnCrystal.pCrystalParm3 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1858)
                                jnCrystal.pCrystalParm4 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1859)
                                jnCrystal.pCrystalParm5 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1872)
                                jnCrystal.pCrystalParm6 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1873)
                                jnCrystal.pCrystalParm7 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1874)
                                jnCrystal.pCrystalParm8 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1875)
                                jnCrystal.pCrystalParm9 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1876)
                                jnCrystal.pCrystalParm10 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1877)
                                jnCrystal.pCrystalParm11 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1878)
                                jnCrystal.pCrystalParm12 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1879)
                                jnCrystal.pCrystalParm13 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1880)
                                jnCrystal.pCrystalParm14 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1869)
                                jnCrystal.pCrystalParm15 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1864)
                                jnCrystal.pCrystalParm16 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1865)
                                jnCrystal.pCrystalParm17 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1866)
                                jnCrystal.pCrystalParm18 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1867)
                                jnCrystal.pCrystalParm19 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1868)
                                jnCrystal.pCrystalParm20 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1847)
                                jnCrystal.pCrystalParm21 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1861)
                                jnCrystal.pCrystalParm22 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1862)
                                jnCrystal.pCrystalParm23 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1863)
                                jnCrystal.pCrystalParm24 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1870)
                                jnCrystal.pCrystalParm25 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1871)
                                jnCrystal.pCrystalParm26 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1888)
                                jnCrystal.pCrystalParm27 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1889)
                                jnCrystal.pCrystalParm28 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1890)
                                jnCrystal.pCrystalParm29 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1891)
                                jnCrystal.pCrystalParm30 = jnTextBetweenFirst(strCommandLinePassed, nsu.s1892)

                                ' Each slot goes to jnCrystalAddParameter together with its
                                ' position and nlm.lMax0. Positions 1 to 8 come from nlm.lMax1 to
                                ' nlm.lMax8 and 9 to 30 are written as literals, so slot n always
                                ' pairs with position n.
                                Dim intParmResult1 As Int32 = jnCrystalAddParameter(nlm.lMax1, nlm.lMax0, jnCrystal.pCrystalParm1)
                                Dim intParmResult2 As Int32 = jnCrystalAddParameter(nlm.lMax2, nlm.lMax0, jnCrystal.pCrystalParm2)
                                Dim intParmResult3 As Int32 = jnCrystalAddParameter(nlm.lMax3, nlm.lMax0, jnCrystal.pCrystalParm3)
                                Dim intParmResult4 As Int32 = jnCrystalAddParameter(nlm.lMax4, nlm.lMax0, jnCrystal.pCrystalParm4)
                                Dim intParmResult5 As Int32 = jnCrystalAddParameter(nlm.lMax5, nlm.lMax0, jnCrystal.pCrystalParm5)
                                Dim intParmResult6 As Int32 = jnCrystalAddParameter(nlm.lMax6, nlm.lMax0, jnCrystal.pCrystalParm6)
                                Dim intParmResult7 As Int32 = jnCrystalAddParameter(nlm.lMax7, nlm.lMax0, jnCrystal.pCrystalParm7)
                                Dim intParmResult8 As Int32 = jnCrystalAddParameter(nlm.lMax8, nlm.lMax0, jnCrystal.pCrystalParm8)
                                Dim intParmResult9 As Int32 = jnCrystalAddParameter(9, nlm.lMax0, jnCrystal.pCrystalParm9)
                                Dim intParmResult10 As Int32 = jnCrystalAddParameter(10, nlm.lMax0, jnCrystal.pCrystalParm10)
                                Dim intParmResult11 As Int32 = jnCrystalAddParameter(11, nlm.lMax0, jnCrystal.pCrystalParm11)
                                Dim intParmResult12 As Int32 = jnCrystalAddParameter(12, nlm.lMax0, jnCrystal.pCrystalParm12)
                                Dim intParmResult13 As Int32 = jnCrystalAddParameter(13, nlm.lMax0, jnCrystal.pCrystalParm13)
                                Dim intParmResult14 As Int32 = jnCrystalAddParameter(14, nlm.lMax0, jnCrystal.pCrystalParm14)
                                Dim intParmResult15 As Int32 = jnCrystalAddParameter(15, nlm.lMax0, jnCrystal.pCrystalParm15)
                                Dim intParmResult16 As Int32 = jnCrystalAddParameter(16, nlm.lMax0, jnCrystal.pCrystalParm16)
                                Dim intParmResult17 As Int32 = jnCrystalAddParameter(17, nlm.lMax0, jnCrystal.pCrystalParm17)
                                Dim intParmResult18 As Int32 = jnCrystalAddParameter(18, nlm.lMax0, jnCrystal.pCrystalParm18)
                                Dim intParmResult19 As Int32 = jnCrystalAddParameter(19, nlm.lMax0, jnCrystal.pCrystalParm19)
                                Dim intParmResult20 As Int32 = jnCrystalAddParameter(20, nlm.lMax0, jnCrystal.pCrystalParm20)
                                Dim intParmResult21 As Int32 = jnCrystalAddParameter(21, nlm.lMax0, jnCrystal.pCrystalParm21)
                                Dim intParmResult22 As Int32 = jnCrystalAddParameter(22, nlm.lMax0, jnCrystal.pCrystalParm22)
                                Dim intParmResult23 As Int32 = jnCrystalAddParameter(23, nlm.lMax0, jnCrystal.pCrystalParm23)
                                Dim intParmResult24 As Int32 = jnCrystalAddParameter(24, nlm.lMax0, jnCrystal.pCrystalParm24)
                                Dim intParmResult25 As Int32 = jnCrystalAddParameter(25, nlm.lMax0, jnCrystal.pCrystalParm25)
                                Dim intParmResult26 As Int32 = jnCrystalAddParameter(26, nlm.lMax0, jnCrystal.pCrystalParm26)
                                Dim intParmResult27 As Int32 = jnCrystalAddParameter(27, nlm.lMax0, jnCrystal.pCrystalParm27)
                                Dim intParmResult28 As Int32 = jnCrystalAddParameter(28, nlm.lMax0, jnCrystal.pCrystalParm28)
                                Dim intParmResult29 As Int32 = jnCrystalAddParameter(29, nlm.lMax0, jnCrystal.pCrystalParm29)
                                Dim intParmResult30 As Int32 = jnCrystalAddParameter(30, nlm.lMax0, jnCrystal.pCrystalParm30)
                            End If
                            ' The groups panel, parameters panel and drill-down options share one
                            ' pattern. With the marker present the flag is set from nsu.s1860, and
                            ' without it from nsu.s1859. All three write the same nsma.s3641 log
                            ' entry.
                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s883), blnDebug)
                                Case True
                                    jnCrystal.pCrystalHideGroupsPanel = jnDTRunExpression(nsu.s1860, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3641, nsu.s1846, nsu.s1860))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalHideGroupsPanel = jnDTRunExpression(nsu.s1859, ndt.sTrue, odOptions.Field)
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s884), blnDebug)
                                Case True
                                    jnCrystal.pCrystalHideParametersPanel = jnDTRunExpression(nsu.s1860, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3641, nsu.s1846, nsu.s1860))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalHideParametersPanel = jnDTRunExpression(nsu.s1859, ndt.sTrue, odOptions.Field)
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s885), blnDebug)
                                Case True
                                    jnCrystal.pCrystalDisableDrillDown = jnDTRunExpression(nsu.s1860, ndt.sTrue, odOptions.Field)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3641, nsu.s1846, nsu.s1860))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalDisableDrillDown = jnDTRunExpression(nsu.s1859, ndt.sTrue, odOptions.Field)
                            End Select
                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s886), blnDebug)
                                Case True
                                    ' The group selection is read after nsu.s1836, and quotes are
                                    ' removed using the ncs.s603 and ncs.s1260 arguments. It is
                                    ' cleared when its marker is absent, so an earlier group
                                    ' selection never carries over.
                                    jnCrystal.pCrystalGroupRecordSelection = jnTextBetweenFirst(strCommandLinePassed, nsu.s1836)
                                    jnCrystal.pCrystalGroupRecordSelection = jnTextRemoveQuotes(jnCrystal.pCrystalGroupRecordSelection, ncs.s603, ncs.s1260)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3642, nsu.s1850, jnCrystal.pCrystalGroupRecordSelection))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalGroupRecordSelection = ""
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s887), blnDebug)
                                Case True
                                    ' A missing output file marker clears the name. That decides
                                    ' the output path at the end: with no name, control goes to
                                    ' the file chooser or to batch printing.
                                    jnCrystal.pCrystalOutputFileName = jnTextBetweenFirst(strCommandLinePassed, nsu.s1851)
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3643, nsu.s1851, jnCrystal.pCrystalOutputFileName))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalOutputFileName = ""
                            End Select

                            Select Case jnTextContains(strCommandLinePassed, jnEncode(ncs.s888), blnDebug)
                                Case True
                                    ' The format stays as text here. It is turned into a number
                                    ' with jnVal only when it is checked together with the file
                                    ' name at the end.
                                    jnCrystal.pCrystalOutputFileFormat = jnTextBetweenFirst(strCommandLinePassed, nsu.s1885)
                                    'using this as option should force a crf and override all other output settings - enddest will check for this crystalfileformat
                                    If blnDevOptionsUnlocked = jnLogicalD(nki) Then
                                        jnWriteLog(jnRepFmt(nsma.s3644, nsu.s1885, jnCrystal.pCrystalOutputFileFormat))
                                    End If
                                Case Else
                                    jnCrystal.pCrystalOutputFileFormat = ""
                            End Select

                            ' The result of this call is not kept. It only marks the end of the
                            ' hidden options in the product log.
                            jnWriteLogOK(ndt.sdt.DisplayInProduct)
                        Case Else
                    End Select
                End If
            End If

            If oLogin.gDeveloperAuthorized = True Then
                ' Logs the list of markers the parser recognizes, built from nsu.s1836 through
                ' nsu.s1839. The logo and background settings below are derived only for an
                ' authorized developer.
                Dim blnCommands As Boolean = jnWriteLogOK(jnRepFmt(nsma.s3645, nsu.s1836, nsu.s1837, nsu.s1838, nsu.s1839))    'dont like single quote within message
                ' The logo path is built by removing nsu.s1836 and nsu.s5259 from nsu.s2775. It is
                ' kept only if that file exists; otherwise it resets to nsu.s10 and the fallback
                ' is logged.
                jnCrystal.pCrystalCustomViewerLogo = jnStringsRemoveAll(nsu.s2775, nsu.s1836, nsu.s5259)
                If jnFILEExists(jnCrystal.pCrystalCustomViewerLogo) = jnLogicalD(nki) Then
                    jnWriteLog(jnRepFmt(ncs.s4428, nsu.s4598, XmlEncode(jnCrystal.pCrystalCustomViewerLogo), nsu.s4616))
                Else
                    jnCrystal.pCrystalCustomViewerLogo = nsu.s10
                    jnWriteLog(jnRepFmt(ncs.s4429, jnCrystal.pCrystalCustomViewerLogo, nsu.s4622))
                End If

                ' The background value is built the same way with nsu.s4610, but it is not checked
                ' on disk. It is only logged.
                jnCrystal.pCrystalCustomViewerBackGround = jnStringsRemoveAll(nsu.s2775, nsu.s1836, nsu.s4610)
                Dim blnCustomTitleBar As Boolean = jnWriteLogOK(jnRepFmt(ncs.s4430, nsu.s4598, jnCrystal.pCrystalCustomViewerBackGround))
                Dim blnCustomURL As Boolean = jnWriteLogOK(ncs.s4431)
            End If

            ' The same DisplayInProduct log call as above runs on every path that reaches the
            ' output stage.
            jnWriteLogOK(ndt.sdt.DisplayInProduct)

            'ensure output file and format are both valid together
            If jnTextNotContains(jnCrystal.pCrystalOutputFileName, ncs.s3413, blnDebug) = jnLogicalD(nki) _
             Then
                ' When an output file name is given but its format fails the ncs.s3413 test, the
                ' format defaults to ncs.s1739. This way the pair check below always receives a
                ' format.
                If jnTextNotContains(jnCrystal.pCrystalOutputFileFormat, ncs.s3413, blnDebug) = jnLogicalD(nki) Then
                    jnCrystal.pCrystalOutputFileFormat = ncs.s1739
                End If
                ' jnValidOutputCombo is given the file name and the numeric form of the format. A
                ' combination it rejects lowers blnContinue, but the function still returns
                ' normally.
                If Not jnValidOutputCombo(jnCrystal.pCrystalOutputFileName,
                                              jnVal(jnCrystal.pCrystalOutputFileFormat)) Then blnContinue = jnQBF(nki)
                'force output very early (ideally this should really be with other command line stuff)
            Else
                ' With no output file name, jnPrintOnly chooses the path. jnChooseOutputFileName
                ' returning False, which a user cancel produces, stops the run. Otherwise
                ' jnBatchPrint must succeed.
                If Not jnPrintOnly = jnLogicalD(nki) Then
                    If Not jnChooseOutputFileName() Then blnContinue = jnQBF(nki) 'If user canceled
                Else
                    If Not jnBatchPrint() Then blnContinue = jnQBF(nki) 'new "print only" routine run for showing \not exiting
                End If
            End If
        Catch ex As Exception
            ' Any exception is handed to jnProcessError first. The return value is then lowered,
            ' so the caller sees the run as stopped.
            jnProcessError(ex)
            blnContinue = jnQBF(nki)
            ' The message is logged with its quotes removed, then a one-level stack trace, then
            ' the full trace. The forced write makes sure these entries reach the log before
            ' control returns.
            jnWriteLog(nsma.s2793 & jnRemoveQuotes(ex.Message))
            jnWriteLog(nsma.s3028 & jnStackTrace1Level(ex.StackTrace))
            jnWriteLog(jnLnAdd(nsma.s3631) & ex.StackTrace)
            jnForceWriteLogRecordImmediately()
            jnQBF(nki)
        End Try

        ' The result reflects the last assignment made on the path taken: the report file branch,
        ' the output checks, or the Catch block.
        Return blnContinue
    End Function
End Module
