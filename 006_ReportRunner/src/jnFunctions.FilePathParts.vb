' Cleans text for Crystal Reports export and splits file paths into folder, name and extension
' parts, with existence checks for export targets. Every search and replacement text comes from
' jnGT lookups, so the characters involved are not spelled out in this module. The path helpers
' find the last backslash through jnInstrRev and cut with jnLeft or jnMid, treating a position of
' 0 as not found. Option Compare Text makes the = comparisons here case-insensitive, such as the
' empty-name checks and the equality test in jnStripRAS.
Option Compare Text

Imports DevComponents.DotNetBar
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Management
Imports System.IO
Imports ChilkatDotNet48
Imports System.DirectoryServices.AccountManagement
Imports System.Security.Cryptography
Imports System.ServiceProcess
Imports Twilio
Imports Twilio.Rest.Api.V2010.Account
Imports Twilio.Types
Imports System.Net.Http
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32.TaskScheduler
Imports System.Reflection
Imports DevComponents.AdvTree
Imports DevComponents.Editors
Imports DevComponents.Tree
Imports DevComponents.TreeGX

Partial Module jnFunctions
#Region " CLEAN TEXT FOR EXPORT "

    ''' <summary>
    ''' Runs a fixed chain of replacements, then trims leading and trailing spaces from the result.
    ''' </summary>
    Public Function jnCleanCrystalTextExport(ByVal strStringIn As String) As String

        Dim strWork As String = strStringIn
        ' Each pass works on the previous pass's output, so text that one replacement forms can be
        ' matched by the next identical pass. The two lookups here and the many below all map to
        ' the same replacement.
        strWork = Replace(strWork, jnGT("207922"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("207922"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("375004"), jnGT("8566"))

        Return Trim(strWork)
    End Function
    ''' <summary>
    ''' Applies the replacements strictly in order, each on the output of the one before. Several
    ''' lookups fold onto a shared replacement, and two are deleted outright.
    ''' </summary>
    Public Function jnSpecialBracketFormatting(ByVal strWork As String) As String
        strWork = Replace(strWork, jnGT("593383"), jnGT("593406"))
        strWork = Replace(strWork, jnGT("593451"), jnGT("593406"))
        strWork = Replace(strWork, jnGT("593472"), "")
        strWork = Replace(strWork, jnGT("593515"), "")
        strWork = Replace(strWork, jnGT("593556"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("593556"), jnGT("8566"))
        strWork = Replace(strWork, jnGT("593575"), jnGT("593598"))
        strWork = Replace(strWork, jnGT("593605"), jnGT("593598"))
        strWork = Replace(strWork, jnGT("593626"), jnGT("214256"))
        strWork = Replace(strWork, jnGT("593649"), jnGT("214256"))
        strWork = Replace(strWork, jnGT("593670"), jnGT("593695"))
        strWork = Replace(strWork, jnGT("593716"), jnGT("593695"))
        Return strWork
    End Function
    ''' <summary>
    ''' Returns an empty string when the name equals the lookup text or does not contain it. The
    ''' jnInstrRev result is used only as a found or not-found test.
    ''' </summary>
    Public Function jnStripRAS(ByVal strReportFileName As String) As String
        Dim strWork As String = ""
        Dim strStartString As String = jnGT("593739")
        Dim intPointer As Integer = jnInstrRev(strReportFileName, strStartString)
        If strReportFileName = strStartString OrElse intPointer = 0 Then
        Else
            ' The cut position is counted from the start of the name, not from where the match was
            ' found. It skips the lookup text plus one more character, so for a lookup of length 3
            ' jnMid is given position 5.
            strWork = jnMid(strReportFileName, Len(strStartString) + 2)
        End If
        Return strWork
    End Function


#End Region


#Region " FILES "

    Public Function jnGetDirectoryPathPart(ByVal strFileName As String) As String
        Dim strWork As String
        If strFileName = "" Then
            strWork = ""
        Else
            ' The last backslash position doubles as the length, so "C:\Reports\a.rpt" gives
            ' "C:\Reports\" with its trailing separator.
            strWork = jnLeft(strFileName, jnInstrRev(strFileName, "\"))
        End If
        Return strWork
    End Function
    Public Function jnGetLastFolderInDirectoryPath(ByVal strDirectory As String) As String
        Dim strWork As String
        If strDirectory = "" Then
            strWork = ""
        Else
            Dim chrArray() As Char = jnGT("6679")
            ' Takes the text after the last match found by jnInstrRev for the jnGT character set.
            ' A result of 0 makes the start 1.
            strWork = jnMid(strDirectory, jnInstrRev(strDirectory, chrArray) + 1)
        End If
        Return strWork
    End Function
    Public Function jnGetFileNamePart(ByVal strFileName As String) As String
        Dim strWork As String
        If strFileName = "" Then
            strWork = ""
        Else
            ' A path with no backslash gives start 1 and comes back whole, while
            ' "C:\Reports\sales.pdf" gives "sales.pdf".
            strWork = jnMid(strFileName, jnInstrRev(strFileName, "\") + 1)
        End If
        Return strWork
    End Function

    Public Function jnGetFileExtensionPart(ByVal strFileName As String) As String
        Dim strWork As String
        If strFileName = "" Then
            strWork = ""
        Else
            ' The split is at the last dot of the name part, so "sales.q1.pdf" gives "pdf".
            Dim strNamePart As String = jnGetFileNamePart(strFileName)
            Dim intDot As Integer = jnInstrRev(strNamePart, ".")
            ' Only the name part is searched, so "C:\v1.2\readme" gives "" rather than text taken
            ' from the folder. A name with no dot also gives "".
            strWork = If(intDot = 0, "", jnMid(strNamePart, intDot + 1))
        End If
        Return strWork
    End Function
    Public Function jnGetFileNamePartAndFileExtensionPart(ByVal strFileName As String) As String
        Dim strWork As String
        If strFileName = "" Then
            strWork = ""
        Else
            ' Uses the same cut as jnGetFileNamePart, so the extension stays attached to the name.
            strWork = jnMid(strFileName, jnInstrRev(strFileName, "\") + 1)
        End If
        Return strWork
    End Function


    '   CHECK IF FILE IS THERE

    Function jnFileNameExists(ByVal strFileName As String) As Boolean
        ' An empty name returns False without asking the file system.
        If strFileName = "" Then
            Return False
        Else
            With My.Computer
                ' FileExists is False for a path that names a folder, so only files count here.
                If .FileSystem.FileExists(strFileName) Then
                    Return True
                Else
                    Return False
                End If
            End With
        End If
    End Function
    ''' <summary>
    ''' Returns True when the file already exists or, failing that, when the folder part of its path
    ''' exists.
    ''' </summary>
    Function jnFileNameExistsAfterExport(ByVal strFileName As String) As Boolean
        If strFileName = "" Then
            Return False
        Else
            With My.Computer
                If .FileSystem.FileExists(strFileName) Then
                    Return True
                Else
                    Dim strDirectoryPathPart As String = jnGetDirectoryPathPart(strFileName)
                    ' A bare name with no backslash has an empty folder part and yields False
                    ' instead of checking any current directory.
                    If jnAreTheyEqual(strDirectoryPathPart, "") Then
                        Return False
                    Else
                        Return .FileSystem.DirectoryExists(strDirectoryPathPart)
                    End If

                End If
            End With
        End If
    End Function

#End Region


End Module
