' The members NewsXmlLoader.vb, .AdvancedDataConnection.vb and .NewBatchFolder.vb call: the parameter limits of the batch XML, the status line and
' log of the loaders, the value list of a parameter burst, the names of the advanced data connection table, and
' the folder and wait helpers of jnNewBatch.
Partial Module NewsXmlLoader

    ' Names of the advanced data connection table (DefineAdvancedDataConnectionRS): its two section columns, and
    ' the saved XML's table, the first one.
    Private Const ENUM_SECTION_FIELD_NAME As String = "Section"
    Private Const ENUM_SECTION_VALUE As String = "Value"
    Private Const ENUM_XML_TABLE As Integer = 0

    ''' <summary>The program's globals as the loaders read them (xGlobalState.gXMLReadMode).</summary>
    Private ReadOnly Property xGlobalState As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    ' Settings of the parameter burst: debug display off, the date the burst runs as of, and the number field the
    ' records may be sorted by (none).
    Private bDebugMode As Boolean = False
    Private ReadOnly Property gAsOf As Date
        Get
            Return Today
        End Get
    End Property
    Private gNumberField As String = ""

    ''' <summary>Shows the loader's progress (the product log).</summary>
    Private Sub ReadMsg(strMessage As String, bWait As Boolean)
        jnLog(strMessage)
    End Sub

    ''' <summary>Logs the message; the second argument only says whether it is a debug line.</summary>
    Private Function LogThis(strMessage As String, Optional bDebug As Boolean = False) As Boolean
        Return jnLog(strMessage)
    End Function

    ''' <summary>The dates of a date burst parameter: the parameter without its date markers and spaces.</summary>
    Private Function ParseDateField(strParameter As String) As String
        Return Replace(Replace(Replace(strParameter, "D.As.Of", ""), "D.R.E.", ""), " ", "")
    End Function

    ''' <summary>How many values the list holds (separated by the delimiter, a comma when none is given).</summary>
    Private Function parsevalues(strValues As String, strDelimiter As String) As Integer
        If strValues = "" Then Return 0
        Return Split(strValues, If(strDelimiter = "", ",", strDelimiter)).Length
    End Function

    ''' <summary>The intIndex-th (1-based) value of the list (separated by the delimiter, a comma when none is given).</summary>
    Private Function GetParmsValue(strValues As String, intIndex As Integer, strDelimiter As String) As String
        Return jnParseField(strValues, intIndex, If(strDelimiter = "", ",", strDelimiter))
    End Function

    Private NotInheritable Class jnGeneral
        ''' <summary>A new folder path under strBase: prefix, a unique part and the suffix, the unique part cut so that
        ''' the name is at most intMaxLength characters.</summary>
        Friend Shared Function jnUniqueFolderPath(strBase As String, strPrefix As String, strSuffix As String, intMaxLength As Integer) As String
            Dim strName As String = strPrefix & Guid.NewGuid().ToString("N") & strSuffix
            If strName.Length > intMaxLength Then strName = strPrefix & Guid.NewGuid().ToString("N").Substring(0, Math.Max(1, intMaxLength - strPrefix.Length - strSuffix.Length)) & strSuffix
            Return IO.Path.Combine(strBase, strName)
        End Function

        ''' <summary>Waits the given seconds, letting window messages run.</summary>
        Friend Shared Sub jnSleepBackground(dblSeconds As Double)
            jnWait(dblSeconds)
        End Sub
    End Class

End Module

''' <summary>The limits of the batch XML's parameter and table slots (ParmN / TableN columns).</summary>
Friend NotInheritable Class frmXMLParameter
    Friend Const gParmMax As Integer = 8
    Friend Const gTableMax As Integer = 8
End Class
