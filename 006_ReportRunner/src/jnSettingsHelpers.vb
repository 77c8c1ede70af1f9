' The project's settings, registry, conversion and expression helpers that jnFunctions calls. Settings live under
' the program's key of the current user's registry (Mono keeps it in its own store).
Imports Microsoft.Win32

Partial Module jnFunctions

    Private Const REGISTRY_PROGRAM_KEY As String = "Software\Report Runner\"

    ''' <summary>A setting of the program (section, key); the default when it was never saved.</summary>
    Friend Function jnSettings_Read(strSection As String, strKey As String, Optional strDefault As String = "") As String
        Return Interaction.GetSetting("Report Runner", strSection, strKey, strDefault)
    End Function

    ''' <summary>A value of the given key under the current user's registry; "" when there is none.</summary>
    Friend Function jnRegistry_Get(strKey As String, strValueName As String) As String
        Using oKey As RegistryKey = Registry.CurrentUser.OpenSubKey(strKey)
            If oKey Is Nothing Then Return ""
            Return Convert.ToString(oKey.GetValue(strValueName, ""))
        End Using
    End Function

    Friend Sub jnRegistry_Save(strKey As String, strValueName As String, strValue As String)
        Using oKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strKey)
            oKey.SetValue(strValueName, strValue)
        End Using
    End Sub

    Private Function jnHiveRoot(strHive As String) As RegistryKey
        If Strings.InStr(strHive, "LOCAL_MACHINE", CompareMethod.Text) > 0 Then Return Registry.LocalMachine
        Return Registry.CurrentUser
    End Function

    ''' <summary>A value of a key of the named hive; strDefault when there is none.</summary>
    Friend Function jnGetAnyRegSetting(strHive As String, strKey As String, strValueName As String, strDefault As String) As String
        Using oKey As RegistryKey = jnHiveRoot(strHive).OpenSubKey(strKey)
            If oKey Is Nothing Then Return strDefault
            Return Convert.ToString(oKey.GetValue(strValueName, strDefault))
        End Using
    End Function

    ''' <summary>True when the value of that name holds strValue.</summary>
    Friend Function jnIsRegistrySetInReg(strHive As String, strKey As String, strValueName As String, strValue As String, Optional intEncrypted As Integer = 0) As Boolean
        Using oKey As RegistryKey = jnHiveRoot(strHive).OpenSubKey(strKey)
            If oKey Is Nothing Then Return False
            Dim oValue As Object = oKey.GetValue(strValueName)
            Return oValue IsNot Nothing AndAlso Convert.ToString(oValue) = strValue
        End Using
    End Function

    ''' <summary>A value saved by LowLevelFunctions.jnSaveAnyRegSetting: the stored text without the salt it was saved with.</summary>
    Friend Function jnDeCrypt_New(strValue As String, strSalt As String, bShowErrors As Boolean) As String
        If strSalt <> "" AndAlso jnEndsWith(strValue, strSalt) Then Return Strings.Left(strValue, Len(strValue) - Len(strSalt))
        Return strValue
    End Function

    ''' <summary>An on/off setting under the program's registry key (key, value name); on when it was never saved.</summary>
    Friend Function jnGetDefaultValueForItemInRegistry(strValueName As String, strKeyName As String) As Boolean
        Dim strValue As String = jnRegistry_Get(REGISTRY_PROGRAM_KEY & strKeyName, strValueName)
        If strValue = "" Then Return True
        Return jnConvertToBoolean(strValue)
    End Function

    ' Conversions of the expression results to the texts the batch parameters take.
    Friend Function jnCast_NotNull(value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return Convert.ToString(value)
    End Function

    Friend Function jnCast_xnDate_String(dtValue As Date) As String
        Return dtValue.ToShortDateString()
    End Function

    Friend Function jnCast_xnTime_String(dtValue As Date) As String
        Return dtValue.ToShortTimeString()
    End Function

    Friend Function jnCast_xnTime_LongString(dtValue As Date) As String
        Return dtValue.ToLongTimeString()
    End Function

    Friend Function jnCast_xnTime_Format(dtValue As Date, strFormat As String) As String
        Return dtValue.ToString(strFormat)
    End Function

    Friend Function jnCast_xnBoolean_String(bValue As Boolean) As String
        Return bValue.ToString()
    End Function

    Friend Function jnCast_xnNumber_String(lngValue As Long) As String
        Return lngValue.ToString()
    End Function

    ' The SQL of a database expression, run through the project's jnClassSQL.
    Friend Sub jnSQLExecuteScalar(oSQL As jnClassSQL)
        oSQL.CONNECT_ReturnSingleValue()
    End Sub

    Friend Sub jnSQLExecuteNonQuery(oSQL As jnClassSQL)
        oSQL.RUNQUERY()
    End Sub

    ''' <summary>The expression after the script marker, with the environment's %variables% filled in.</summary>
    Friend Function jnExpression_ReplaceTokens(strExpression As String) As String
        If strExpression.StartsWith(gcsScriptTokenStart, StringComparison.OrdinalIgnoreCase) Then strExpression = strExpression.Substring(gcsScriptTokenStart.Length)
        Return Environment.ExpandEnvironmentVariables(strExpression)
    End Function

    ''' <summary>The script's date functions (Now(), Date(), Time()) replaced by their values, as quoted text.</summary>
    Friend Function jnExpression_ReplaceFunctions(strExpression As String) As String
        strExpression = Strings.Replace(strExpression, "Now()", "'" & Now.ToString() & "'", 1, -1, CompareMethod.Text)
        strExpression = Strings.Replace(strExpression, "Date()", "'" & Today.ToShortDateString() & "'", 1, -1, CompareMethod.Text)
        Return Strings.Replace(strExpression, "Time()", "'" & Now.ToLongTimeString() & "'", 1, -1, CompareMethod.Text)
    End Function

    ''' <summary>The value of an expression (arithmetic, comparisons, quoted text); the scripting engine named is not
    ''' at hand here, so the expression is worked out by the data engine's evaluator.</summary>
    Friend Function jnScriptEngineEvaluate(strEngine As String, strExpression As String) As Object
        Using oTable As New DataTable()
            Return oTable.Compute(strExpression, Nothing)
        End Using
    End Function

End Module

''' <summary>The registry side of the password helpers: values saved and compared under a key of a hive.</summary>
Friend Class LowLevelFunctions

    ''' <summary>Saves strValue (with the salt) under the value name; gives the text saved.</summary>
    Friend Function jnSaveAnyRegSetting(strHive As String, strKey As String, strValueName As String, strValue As String, Optional strSalt As String = "", Optional strDefault As String = "", Optional bEncrypt As Boolean = False) As String
        Dim strSaved As String = strValue & strSalt
        Dim oRoot As RegistryKey = If(Strings.InStr(strHive, "LOCAL_MACHINE", CompareMethod.Text) > 0, Registry.LocalMachine, Registry.CurrentUser)
        Using oKey As RegistryKey = oRoot.CreateSubKey(strKey)
            oKey.SetValue(strValueName, strSaved)
        End Using
        Return strSaved
    End Function

    Friend Function jnIsRegistrySetInReg(strHive As String, strKey As String, strValueName As String, strValue As String, Optional intEncrypted As Integer = 0) As Boolean
        Return jnFunctions.jnIsRegistrySetInReg(strHive, strKey, strValueName, strValue, intEncrypted)
    End Function

    ''' <summary>The first part of the credential data, up to the separator.</summary>
    Friend Function jnGetNextCredential(strCredentialData As String, strSeparator As String) As String
        Return jnParseField(strCredentialData, 1, strSeparator)
    End Function

End Class
