' Call proxies of the SharePoint utility (the SingletonHolder family): each hands its call on to the framework or to
' the project's own member that its callers (StringPool, ConstantPool, IniFile, RunnerSettings) expect.
Imports System.IO
Imports System.Text
Imports ReportRunner_Sharepoint_Utility

Namespace App.Holders

' The text of a stretch of bytes in one of the pools' hidden tables. Those tables are not in the repo and are not
' decoded: the text is the stable token of the place asked for ("s" and the index).
Friend NotInheritable Class SingletonHolder005
  Friend Shared Function Execute(ByVal encoding As Encoding, ByVal data As Byte(), ByVal index As Int32, ByVal count As Int32) As String
    Return "s" & index.ToString()
  End Function
End Class

Friend NotInheritable Class SingletonHolder010
  Friend Shared Function Invoke() As Encoding
    Return Encoding.UTF8
  End Function
End Class

Friend NotInheritable Class SingletonHolder0462
  Friend Shared Function Invoke(ByVal text As String) As String
    Return String.Intern(text)
  End Function
End Class

' The number readers of ConstantPool: with no table (see StreamDecoder) each gives its type's default.
Friend NotInheritable Class SingletonHolder0842
  Friend Shared Function Invoke(ByVal data As Byte(), ByVal offset As Int32) As Single
    Return If(data Is Nothing, 0.0F, BitConverter.ToSingle(data, offset))
  End Function
End Class

Friend NotInheritable Class SingletonHolder094
  Friend Shared Function Invoke(ByVal data As Byte(), ByVal offset As Int32) As Double
    Return If(data Is Nothing, 0.0R, BitConverter.ToDouble(data, offset))
  End Function
End Class

Friend NotInheritable Class SingletonHolder1042
  Friend Shared Function Invoke(ByVal data As Byte(), ByVal offset As Int32) As Int32
    Return If(data Is Nothing, 0, BitConverter.ToInt32(data, offset))
  End Function
End Class

Friend NotInheritable Class SingletonHolder112
  Friend Shared Function Invoke(ByVal data As Byte(), ByVal offset As Int32) As Int64
    Return If(data Is Nothing, 0L, BitConverter.ToInt64(data, offset))
  End Function
End Class

End Namespace
