' Reads event rules from an XML file in the application settings folder into a DataSet and walks
' every row of one table. Each rule whose switch field matches is checked for two existing
' directories, whose UNC-mapped paths go through jnComparePaths; a true result runs
' jnCheckSQLQuery for that row. jnCheckSQLQuery may launch the configured SQL command tool on the
' row's script file, wait for it to exit and judge the exit code. Failures are kept in _LastStatus
' and _LastMessage for the caller to read afterwards. Call Dispose once CheckEvents is done with
' the DataSet and view. Option Compare Text makes every "=" and "<>" string test in this file
' case-insensitive.
Option Compare Text

Imports System.Security.Cryptography

Imports System.DirectoryServices.AccountManagement 'Add reference -> .Net -> System.DirectoryServices.AccountManagement
Imports System.Runtime.InteropServices
Imports System.Data.OleDb  '.Net


Imports System.Text
Imports System.IO
Imports CrystalDecisions.[Shared]
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Security.Principal
Imports Report_Runner.ComponentRegistry

Partial Public Class jnClassSQLParseAndRun

    ''' <summary>
    ''' Starts from a configured flag and is only ever changed on failure paths, so after several
    ''' events it still shows the last failure recorded, not the result of the latest run.
    ''' </summary>
    Friend _LastStatus As Boolean = SettingsReader.GetFlag(133668) <> 0
    Friend _LastMessage As String = ""
    ''' <summary>
    ''' Full path of the rules file read by CheckEvents.
    ''' </summary>
    Friend _EventsConfigurationXMLFile As String = IO.Path.Combine(My.Application.gAppSettingsFolder, "XMLEventsSQLRules.xml")

    ''' <summary>
    ''' Created fresh by each CheckEvents call and released by Dispose.
    ''' </summary>
    Private dsWorkTable As DataSet
    Private dsWorkView As DataView

#Region "     Constructors & DeConstructors"
    Public Sub New()

    End Sub

#End Region


#Region "     Check Events and Take Action"
    '-------------------------------------------------------------------------------
    '   CheckEvents -- Process Events Defined in the Configuration File
    '-------------------------------------------------------------------------------
    '
    Friend Sub CheckEvents()

        ' A new DataSet per call keeps ReadXml from merging rows into tables left over from an
        ' earlier call.
        dsWorkTable = New DataSet

        Dim TestOutput As Boolean = MessageShowDialog(ResourceStrings.GetString(250896))

        ' There is no Try here, so a missing or unreadable rules file throws out of CheckEvents
        ' before any event runs.
        Dim x As XmlReadMode = dsWorkTable.ReadXml(_EventsConfigurationXMLFile, jnCommon.gXMLReadMode)

        ' The view wraps a table chosen by a configured setting, but the loop below reads
        ' dsWorkView.Table.Rows, so it sees every row in stored order and ignores any view filter
        ' or sort.
        dsWorkView = New DataView(dsWorkTable.Tables(SettingsReader.GetFlag(133540)))

        MessageShowDialog(ResourceStrings.GetString(250923))

        For Each drowEvent As DataRow In dsWorkView.Table.Rows
            If Trim(NoNull(drowEvent(ResourceStrings.GetString(234107)))) = ResourceStrings.GetString(230682) Then
                Dim jnSQLExecuted As Boolean = SettingsReader.GetFlag(133548) <> 0
                Dim jnSQLError As Boolean = SettingsReader.GetFlag(133552) <> 0
                ' A missing column makes the DataRow indexer throw, and the Catch then resets both
                ' flags from configured settings.
                Try
                    ' AndAlso short-circuits, so Directory.Exists is only reached when both folder
                    ' fields are non-blank.
                    jnSQLExecuted = Trim(NoNull(drowEvent(ResourceStrings.GetString(227822)))) <> ""
                    jnSQLExecuted = jnSQLExecuted AndAlso Trim(NoNull(drowEvent(ResourceStrings.GetString(227807)))) <> ""
                    jnSQLExecuted = jnSQLExecuted AndAlso Directory.Exists(Trim(NoNull(drowEvent(ResourceStrings.GetString(227822)))))
                    jnSQLExecuted = jnSQLExecuted AndAlso Directory.Exists(Trim(NoNull(drowEvent(ResourceStrings.GetString(227807)))))
                Catch ex As Exception
                    jnSQLExecuted = SettingsReader.GetFlag(133572) <> 0
                    jnSQLError = SettingsReader.GetFlag(133576) <> 0
                End Try

                If jnSQLExecuted Then
                    ' Overwrites the default with the comparison of the two folders after both
                    ' pass through MapPathUNC; only a true result leads to running the event's
                    ' query.
                    jnSQLError = jnComparePaths(MapPathUNC(Trim(NoNull(drowEvent(ResourceStrings.GetString(227822))))), MapPathUNC(Trim(NoNull(drowEvent(ResourceStrings.GetString(227807))))))
                End If

                If jnSQLError Then
                    MessageShowDialog(ResourceStrings.GetString(8566))
                    MessageShowDialog(ResourceStrings.GetString(250968))
                    MessageShowDialog(ResourceStrings.GetString(538885) & Trim(NoNull(drowEvent(ResourceStrings.GetString(233972)))) & ResourceStrings.GetString(141204))
                    MessageShowDialog(ResourceStrings.GetString(250968))
                    ' The outcome of the run is also left in _LastStatus and _LastMessage.
                    Dim jnRunEvent As Boolean = jnCheckSQLQuery(drowEvent)
                    MessageShowDialog(ResourceStrings.GetString(538922) & Trim(NoNull(drowEvent(ResourceStrings.GetString(233972)))) & ResourceStrings.GetString(10752))
                    MessageShowDialog(ResourceStrings.GetString(8566))
                Else
                    MessageShowDialog(ResourceStrings.GetString(8566))
                    MessageShowDialog(ResourceStrings.GetString(538959))
                    MessageShowDialog(ResourceStrings.GetString(539231) & Trim(NoNull(drowEvent(ResourceStrings.GetString(233972)))))
                    MessageShowDialog(ResourceStrings.GetString(538959))
                End If

            Else
                MessageShowDialog(ResourceStrings.GetString(8566))
                MessageShowDialog(ResourceStrings.GetString(538959))
                MessageShowDialog(ResourceStrings.GetString(539340) & Trim(NoNull(drowEvent(ResourceStrings.GetString(233972)))))
                MessageShowDialog(ResourceStrings.GetString(538959))
            End If

        Next

    End Sub

    '-------------------------------------------------------------------------------
    '   jnCheckSQLQuery
    '-------------------------------------------------------------------------------
    '
    Private Function jnCheckSQLQuery(ByVal drowEvent As DataRow) As Boolean

        ' The value returned on any path that does not set it explicitly, including a successful
        ' run.
        Dim jnActive As Boolean = SettingsReader.GetFlag(133580) <> 0
        ' This instance is replaced by the one Process.Start returns below.
        Dim jnProcess As Process = New Process

        MessageShowDialog(ResourceStrings.GetString(539405))

        ' Formats a resource template with the row field, takes the rightmost characters (count
        ' from a setting) and compares them; Right returns the whole string when it is shorter
        ' than the count.
        If UCase(Right(String.Format(ResourceStrings.GetString(231444), Trim(NoNull(drowEvent(ResourceStrings.GetString(233989)))), ResourceStrings.GetString(573)), SettingsReader.GetFlag(133584))) = ResourceStrings.GetString(162126) Then
            MessageShowDialog(ResourceStrings.GetString(539458))
            MessageShowDialog(ResourceStrings.GetString(251410) & Trim(NoNull(drowEvent(ResourceStrings.GetString(234024)))))

            ' Without the script file no process starts; the failure message records the path as
            ' given.
            If File.Exists(Trim(NoNull(drowEvent(ResourceStrings.GetString(234024))))) Then

                ' When an output file is named, its file-name ending must match the expected one,
                ' or the method returns early with a failure status and nothing is run; a blank
                ' output field just continues.
                If Trim(NoNull(drowEvent(ResourceStrings.GetString(234049)))) <> "" And Format(Trim(NoNull(drowEvent(ResourceStrings.GetString(234049))))) <> "" Then
                    MessageShowDialog(ResourceStrings.GetString(539503))
                    If UCase(Right(New FileInfo(Trim(NoNull(drowEvent(ResourceStrings.GetString(234049))))).Name, SettingsReader.GetFlag(133608))) = UCase(ResourceStrings.GetString(539554)) Then
                        MessageShowDialog(ResourceStrings.GetString(539587))
                    Else
                        MessageShowDialog(ResourceStrings.GetString(539640))
                        _LastStatus = SettingsReader.GetFlag(133616) <> 0
                        _LastMessage = ResourceStrings.GetString(539711)
                        jnActive = SettingsReader.GetFlag(133620) <> 0
                        Return jnActive
                    End If
                Else
                    MessageShowDialog(ResourceStrings.GetString(539786))
                End If

                MessageShowDialog(ResourceStrings.GetString(251463))

                ' Runs the tool from GetSQLCommandPath with the script path as its only argument;
                ' this call sits outside the Try, so the Finally only covers what follows it.
                jnProcess = Process.Start(GetSQLCommandPath(), Trim(NoNull(drowEvent(ResourceStrings.GetString(234024)))))
                Try

                MessageShowDialog(ResourceStrings.GetString(251522))

                ' Polls at a configured interval with no upper limit, so the method returns only
                ' once the tool has exited.
                Do Until jnProcess.HasExited
                    jnSleep(SettingsReader.GetFloat(133624))
                Loop

                Dim jnExitMessage As String = ResourceStrings.GetString(251555)
                Dim jnExitCode As Integer = jnProcess.ExitCode
                MessageShowDialog(jnExitMessage & jnExitCode.ToString())

                ' Two configured exit codes both count as success; any other code records a
                ' failure.
                If jnProcess.ExitCode = SettingsReader.GetFlag(133628) Or jnProcess.ExitCode = SettingsReader.GetFlag(133632) Then
                    MessageShowDialog(ResourceStrings.GetString(539887))
                    ' AndAlso keeps FileInfo from being built on a blank name, which would throw.
                    If Trim(NoNull(drowEvent(ResourceStrings.GetString(234076)))) <> "" AndAlso UCase(Right(New FileInfo(Trim(NoNull(drowEvent(ResourceStrings.GetString(234076))))).Name, SettingsReader.GetFlag(133636))) = UCase(ResourceStrings.GetString(539554)) Then
                        MessageShowDialog(ResourceStrings.GetString(539942))
                    Else
                        MessageShowDialog(ResourceStrings.GetString(539711))
                        _LastStatus = SettingsReader.GetFlag(133644) <> 0
                        _LastMessage = ResourceStrings.GetString(539711)
                        jnActive = SettingsReader.GetFlag(133648) <> 0
                    End If
                Else
                    MessageShowDialog(ResourceStrings.GetString(539999))
                    _LastStatus = SettingsReader.GetFlag(133652) <> 0
                    _LastMessage = ResourceStrings.GetString(539999)
                    jnActive = SettingsReader.GetFlag(133656) <> 0
                End If

                Finally
                ' Runs whether or not the wait or the exit-code checks throw, so the process
                ' handle is released on every path after Process.Start.
                If jnProcess IsNot Nothing Then
                    MessageShowDialog(ResourceStrings.GetString(252554))
                    jnProcess.Dispose()
                    jnProcess = Nothing
                    MessageShowDialog(ResourceStrings.GetString(252609))
                End If
                End Try
            Else
                MessageShowDialog(ResourceStrings.GetString(252682))
                _LastStatus = SettingsReader.GetFlag(133660) <> 0
                _LastMessage = ResourceStrings.GetString(252741) & NoNull(drowEvent(ResourceStrings.GetString(234024)))
                jnActive = SettingsReader.GetFlag(133664) <> 0
            End If
        Else
            ' A row that fails the ending test is only reported; the status fields stay as they
            ' were.
            MessageShowDialog(ResourceStrings.GetString(540163))
        End If

        Return jnActive
    End Function


    '-------------------------------------------------------------------------------
    '   Dispose
    '-------------------------------------------------------------------------------
    '
    Friend Sub Dispose()

        ' Both objects are passed to NullifyObject before the references are cleared; a later
        ' CheckEvents call builds fresh ones, so calling it again after Dispose still works.
        NullifyObject(dsWorkView)
        NullifyObject(dsWorkTable)

        dsWorkView = Nothing
        dsWorkTable = Nothing
    End Sub

#End Region

End Class
