''' <summary>
''' Supplies the text of the JN-DB-001 message for a table, view or stored procedure that fails
''' connection or authentication. The two constants are meant to be joined around the object's name:
''' the first ends with an opening quote and the second begins with the closing one.
''' </summary>
Module jnErrorCodes
    Public Const strJNDB001a = "JN-DB-001: The Table or View or Stored Procedure named '"
    Public Const strJNDB001b = "' can not be read. It failed connection/authentication!" & vbCrLf & vbCrLf & "This error usually means either the ID and/or password is incorrect or the DSN the report is based on can not be found (the DSN is named incorrectly or has not been setup). This error can also display if you're trying to use an ID/password on a report that does not need one. Lastly, if you're trying to run a report that requires multiple IDs and Passwords, use the Add Advanced Data Connection option within Security and Data Connections (at the bottom of this settings window.)" & vbCrLf & vbCrLf & "You may want to speak with the Crystal Reports developer who created this report about this error."
End Module
