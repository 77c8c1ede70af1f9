' Declares seven value types that hold report metadata as text: one wide master record plus
' separate shapes for formulas, links, objects, parameters, sort fields and tables. Every field is
' a String, including counts, flags and dates, so any parsing or conversion falls to the code that
' fills or reads them. The structures are Public, but their fields are Friend, so only code in the
' same assembly can set or read them.
Imports Report_Runner.jnDataTableFunctions
Imports System.Data.SqlClient

Partial Public Class jnClassReportRunnerDocumentor
#Region "Structures"
    ''' <summary>
    ''' Being a Structure, each assignment or ByVal pass copies all fields, so changes made through
    ''' a copy do not reach the original instance.
    ''' </summary>
    Public Structure oStructureReportFormulas
        Friend rfrmPKey As String
        Friend rfName As String
        Friend rfText As String
        Friend rfDateModified As String
        Friend rfUserModified As String
    End Structure

    Public Structure oStructureReportLinks
        Friend rlrmPKey As String
        Friend rlSourceTable As String
        Friend rlDestinationTable As String
        Friend rlJoinType As String
        Friend rlSourceFields As String
        Friend rlDestinationFields As String
        Friend rlDateModified As String
        Friend rlUserModified As String
    End Structure

    Public Structure oStructureReportMaster
        Friend rmReportFileNameLong As String
        Friend rmReportFileNameShort As String
        Friend rmParentPKey As String
        ''' <summary>
        ''' Flags such as this one are plain text rather than Boolean, so no set of allowed values
        ''' is enforced here and readers must compare strings.
        ''' </summary>
        Friend rmIsASubReport As String
        Friend rmTitle As String
        Friend rmKeywords As String
        Friend rmAuthor As String
        Friend rmComments As String
        Friend rmSubject As String
        ''' <summary>
        ''' Counts are text too, and a new instance leaves every field Nothing rather than "0", so
        ''' numeric use needs a check before conversion.
        ''' </summary>
        Friend rmAreasCount As String
        Friend rmSectionsCount As String
        Friend rmReportObjectsCount As String
        Friend rmSubReportsCount As String
        Friend rmGroupsCount As String
        Friend rmFormulasCount As String
        Friend rmParametersCount As String
        Friend rmRunningTotalsCount As String
        Friend rmSQLExpressionsCount As String
        Friend rmSummariesCount As String
        Friend rmSortFieldsCount As String
        Friend rmDatabaseLinksCount As String
        Friend rmRecordSelectionFormula As String
        Friend rmGroupSelectionFormula As String
        Friend rmTableNameSearchList As String
        Friend rmParameterNameSearchList As String
        Friend rmFormulaNameSearchList As String
        Friend rmOtherFieldNamesSearchList As String
        ''' <summary>
        ''' Modification dates are stored as text with no format fixed by this structure.
        ''' </summary>
        Friend rmDateModified As String
        Friend rmUserModified As String
    End Structure

    Public Structure oStructureReportObjects
        Friend rormPKey As String
        Friend roName As String
        Friend roObjectType As String
        Friend roText As String
        Friend roDateModified As String
        Friend roUserModified As String
    End Structure

    Public Structure oStructureReportParameters
        Friend rprmPKey As String
        Friend rpName As String
        Friend rpFormula As String
        Friend rpPromptText As String
        Friend rpLinkedToASubReport As String
        Friend rpLinkedSubReportName As String
        Friend rpDateModified As String
        Friend rpUserModified As String
    End Structure

    Public Structure oStructureReportSortFields
        Friend rsrmPKey As String
        Friend rsName As String
        Friend rsFormula As String
        Friend rsDirection As String
        Friend rsDateModified As String
        Friend rsUserModified As String
    End Structure

    Public Structure oStructureReportTables
        Friend rtrmPKey As String
        Friend rtName As String
        Friend rtLocation As String
        Friend rtUserID As String
        Friend rtServerName As String
        Friend rtDatabaseName As String
        ''' <summary>
        ''' Like the other flags, integrated security is a String, so its meaning depends entirely
        ''' on the code that fills and reads it.
        ''' </summary>
        Friend rtIntegratedSecurity As String
        Friend rtType As String
        Friend rtDateModified As String
        Friend rtUserModified As String
    End Structure
#End Region ' "Structures"
End Class
