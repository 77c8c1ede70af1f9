' Declares the designer-side half of a DotNetBar Office2007Form that holds the settings of one
' mail rule as plain text fields. The constructor runs InitializeComponent, and Dispose releases
' the components container before handing off to the base form. The XML file path is computed once
' per instance from gAppSettingsFolder when field initializers run, so changing that folder
' afterwards does not move it. Every rule setting is a Friend string starting empty, so code
' anywhere in the assembly can fill or read them, and no type checks happen here.
Imports System.ComponentModel
Imports Report_Runner.modPublicVariables
Imports System.IO
Imports DevComponents.DotNetBar
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Security
Imports System.Xml
Imports System.Convert
Imports DevComponents
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports DevComponents.Editors
Imports DevComponents.Tree

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEventsListMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private components As IContainer
    Dim XMLEventsMailRulesDataTable As DataTable
    ''' <summary>
    ''' Path.Combine adds a separator only when one is needed between the folder and the file name.
    ''' </summary>
    Dim XMLEventsMailRulesDataFile As String = System.IO.Path.Combine(gAppSettingsFolder, "ReportRunner_MailRulesList.xml")
    Dim jnDataView As DataView
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            If disposing Then
                ' The container can be Nothing, so the check avoids a null reference on disposal.
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Connection settings are kept as text, so port and SSL values stay unparsed and unvalidated
    ''' until some caller converts them.
    ''' </summary>
    Friend strRuleName As String = ""
    Friend strMailServer As String = ""
    Friend strMailID As String = ""
    Friend strMailPassword As String = ""
    Friend strMailSSL As String = ""
    Friend strMailPort As String = ""

    ''' <summary>
    ''' Search criteria: one combining mode plus three separate text filters for sender, body and
    ''' subject.
    ''' </summary>
    Friend strMailSearchAndOr As String = ""
    Friend strMailFromAddressContains As String = ""
    Friend strMailMessageContains As String = ""
    Friend strMailSubjectContains As String = ""

    Friend strEditThisBatch As String = ""
    ''' <summary>
    ''' Ten numbered groups follow, each with the same five fields. Only the numeric suffix ties a
    ''' group together, so code that handles them must keep the suffixes in step, and an eleventh
    ''' group would need five new fields.
    ''' </summary>
    Friend strMailParseThisPart1 As String = ""
    Friend strMailParseAfterThisText1 As String = ""
    Friend strMailParseBeforeThisText1 As String = ""
    Friend strEditThisRecord1 As String = ""
    Friend strEditThisField1 As String = ""
    Friend strMailParseThisPart2 As String = ""
    Friend strMailParseAfterThisText2 As String = ""
    Friend strMailParseBeforeThisText2 As String = ""
    Friend strEditThisRecord2 As String = ""
    Friend strEditThisField2 As String = ""
    Friend strMailParseThisPart3 As String = ""
    Friend strMailParseAfterThisText3 As String = ""
    Friend strMailParseBeforeThisText3 As String = ""
    Friend strEditThisRecord3 As String = ""
    Friend strEditThisField3 As String = ""
    Friend strMailParseThisPart4 As String = ""
    Friend strMailParseAfterThisText4 As String = ""
    Friend strMailParseBeforeThisText4 As String = ""
    Friend strEditThisRecord4 As String = ""
    Friend strEditThisField4 As String = ""
    Friend strMailParseThisPart5 As String = ""
    Friend strMailParseAfterThisText5 As String = ""
    Friend strMailParseBeforeThisText5 As String = ""
    Friend strEditThisRecord5 As String = ""
    Friend strEditThisField5 As String = ""
    Friend strMailParseThisPart6 As String = ""
    Friend strMailParseAfterThisText6 As String = ""
    Friend strMailParseBeforeThisText6 As String = ""
    Friend strEditThisRecord6 As String = ""
    Friend strEditThisField6 As String = ""
    Friend strMailParseThisPart7 As String = ""
    Friend strMailParseAfterThisText7 As String = ""
    Friend strMailParseBeforeThisText7 As String = ""
    Friend strEditThisRecord7 As String = ""
    Friend strEditThisField7 As String = ""
    Friend strMailParseThisPart8 As String = ""
    Friend strMailParseAfterThisText8 As String = ""
    Friend strMailParseBeforeThisText8 As String = ""
    Friend strEditThisRecord8 As String = ""
    Friend strEditThisField8 As String = ""
    Friend strMailParseThisPart9 As String = ""
    Friend strMailParseAfterThisText9 As String = ""
    Friend strMailParseBeforeThisText9 As String = ""
    Friend strEditThisRecord9 As String = ""
    Friend strEditThisField9 As String = ""
    Friend strMailParseThisPart10 As String = ""
    Friend strMailParseAfterThisText10 As String = ""
    Friend strMailParseBeforeThisText10 As String = ""
    Friend strEditThisRecord10 As String = ""
    Friend strEditThisField10 As String = ""

    ''' <summary>
    ''' Reply and delete options are strings too, so their true/false form depends on whoever sets
    ''' them.
    ''' </summary>
    Friend strAutoReplyToFromAddress As String = ""
    Friend strDeleteEmailAfterProcessing As String = ""

    ''' <summary>
    ''' Status and both dates are plain strings; their format is whatever the writer supplied.
    ''' </summary>
    Friend strStatus As String = ""
    Friend strDateCreated As String = ""
    Friend strDateLastUpdated As String = ""


End Class
