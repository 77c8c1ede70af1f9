' Loads its own byte table the same way as ConstantPool, from a different resource name, and
' decodes length-prefixed text from it by offset. ReadString turns the bytes into a string through
' SingletonHolder005 with InstanceHolder067, and returns what SingletonHolder0462 makes of that
' text.
Imports System.IO

Namespace App.Holders
Friend NotInheritable Class StringPool
  Friend Shared ReadOnly Data As Byte()

  Shared Sub New()
    If Data Is Nothing Then
      Dim resourceName As String = "UmVwb3J0IFJ1bm5lciBTaGFyZXBvaW50IFV0aWxpdHkk"
      Dim nameBytes As Byte() = Convert.FromBase64String(resourceName)
      resourceName = SingletonHolder005.Execute(SingletonHolder010.Invoke(), nameBytes, 0, nameBytes.Length)
      Dim resourceStream As Stream = SharedHolder136.Execute(ApplicationPathProvider.Invoke(), resourceName)
      Data = StreamDecoder.Decode(97L, resourceStream)
    End If
  End Sub

  Friend Shared Function ReadString(ByVal offset As Int32) As String
    ' The table is not in the repo (see StreamDecoder): the text is the stable token of its offset.
    If Data Is Nothing Then Return "s" & offset.ToString()
    Dim length As Int32 = 0
    ' The prefix scheme is the same as in ConstantPool.CopyBytes. A first byte of 5 means five
    ' bytes of text starting at offset + 1.
    If (CInt(Data(offset)) And 128) = 0 Then
      length = CInt(Data(offset))
      offset += 1
    ElseIf (CInt(Data(offset)) And 64) = 0 Then
      length = ((CInt(Data(offset)) And &H7F) << 8) Or CInt(Data(offset + 1))
      offset += 2
    Else
      length = ((CInt(Data(offset)) And &H3F) << 24) Or (CInt(Data(offset + 1)) << 16) Or (CInt(Data(offset + 2)) << 8) Or CInt(Data(offset + 3))
      offset += 4
    End If

    ' A zero length prefix gives an empty string without calling the text helpers.
    If length < 1 Then Return String.Empty
    Dim text As String = SingletonHolder005.Execute(InstanceHolder067.Invoke(), Data, offset, length)
    Return SingletonHolder0462.Invoke(text)
  End Function
End Class
End Namespace
