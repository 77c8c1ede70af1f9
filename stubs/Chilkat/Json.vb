' Stand-in for the Chilkat library: JsonObject (on Newtonsoft.Json), StringBuilder, FileAccess, Xml,
' CkDateTime/DtObj and SecureString, with the members the suite calls.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace Chilkat

    ''' <summary>
    ''' A JSON object. Paths are dotted member names; an array element is written name[n], or name[j]
    ''' for the element that the J property names.
    ''' </summary>
    Public Class JsonObject
        Private _root As New JObject()

        Public Property EmitCompact As Boolean = True
        Public Property J As Integer = 0

        Public Function Load(ByVal json As String) As Boolean
            Try
                Using reader As New JsonTextReader(New System.IO.StringReader(json))
                    reader.DateParseHandling = DateParseHandling.None
                    Dim token As JToken = JToken.ReadFrom(reader)
                    If token.Type <> JTokenType.Object Then Return False
                    _root = CType(token, JObject)
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function LoadFile(ByVal path As String) As Boolean
            Try
                Return Load(System.IO.File.ReadAllText(path))
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function LoadSb(ByVal sb As StringBuilder) As Boolean
            Return Load(sb.GetAsString())
        End Function

        Public Sub Clear()
            _root = New JObject()
        End Sub

        Public Function Emit() As String
            Return _root.ToString(If(EmitCompact, Formatting.None, Formatting.Indented))
        End Function

        Public Function EmitSb(ByVal sb As StringBuilder) As Boolean
            Return sb.Append(Emit())
        End Function

        ''' <summary>The value at the path as text; Nothing when the path is not there.</summary>
        Public Function StringOf(ByVal jsonPath As String) As String
            Dim token As JToken = Find(jsonPath)
            If token Is Nothing Then Return Nothing
            Select Case token.Type
                Case JTokenType.String, JTokenType.Date, JTokenType.Guid, JTokenType.Uri
                    Return CStr(CType(token, JValue).Value)
                Case JTokenType.Boolean
                    Return If(CBool(CType(token, JValue).Value), "true", "false")
                Case JTokenType.Null
                    Return "null"
                Case JTokenType.Integer, JTokenType.Float
                    Return Convert.ToString(CType(token, JValue).Value, Globalization.CultureInfo.InvariantCulture)
                Case Else
                    Return token.ToString(Formatting.None)
            End Select
        End Function

        Public Function IntOf(ByVal jsonPath As String) As Integer
            Dim text As String = StringOf(jsonPath)
            Dim value As Integer
            If text IsNot Nothing AndAlso Integer.TryParse(text, value) Then Return value
            Return 0
        End Function

        ''' <summary>The number of elements of the array at the path, -1 when there is no array there.</summary>
        Public Function SizeOfArray(ByVal jsonPath As String) As Integer
            Dim token As JToken = Find(jsonPath)
            If token Is Nothing OrElse token.Type <> JTokenType.Array Then Return -1
            Return CType(token, JArray).Count
        End Function

        ''' <summary>Sets a string at the path, making the objects and array elements on the way.</summary>
        Public Function UpdateString(ByVal jsonPath As String, ByVal value As String) As Boolean
            Return Update(jsonPath, New JValue(value))
        End Function

        ''' <summary>Sets a whole number at the path, as UpdateString does a string.</summary>
        Public Function UpdateInt(ByVal jsonPath As String, ByVal value As Integer) As Boolean
            Return Update(jsonPath, New JValue(value))
        End Function

        Private Function Update(ByVal jsonPath As String, ByVal value As JValue) As Boolean
            Try
                Dim parts As List(Of PathPart) = Parse(jsonPath)
                If parts.Count = 0 Then Return False
                Dim current As JContainer = _root
                For n As Integer = 0 To parts.Count - 1
                    Dim last As Boolean = (n = parts.Count - 1)
                    Dim p As PathPart = parts(n)
                    Dim obj As JObject = TryCast(current, JObject)
                    If obj Is Nothing Then Return False
                    If p.Index < 0 Then
                        If last Then
                            obj(p.Name) = value
                        Else
                            If TypeOf obj(p.Name) IsNot JObject Then obj(p.Name) = New JObject()
                            current = CType(obj(p.Name), JObject)
                        End If
                    Else
                        If TypeOf obj(p.Name) IsNot JArray Then obj(p.Name) = New JArray()
                        Dim arr As JArray = CType(obj(p.Name), JArray)
                        Do While arr.Count <= p.Index
                            arr.Add(If(last, CType(New JValue(""), JToken), New JObject()))
                        Loop
                        If last Then
                            arr(p.Index) = value
                        Else
                            If TypeOf arr(p.Index) IsNot JObject Then arr(p.Index) = New JObject()
                            current = CType(arr(p.Index), JObject)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Private Structure PathPart
            Public Name As String
            Public Index As Integer
        End Structure

        Private Function Parse(ByVal jsonPath As String) As List(Of PathPart)
            Dim parts As New List(Of PathPart)
            For Each segment As String In If(jsonPath, "").Split("."c)
                Dim p As New PathPart With {.Name = segment, .Index = -1}
                Dim open As Integer = segment.IndexOf("["c)
                If open >= 0 AndAlso segment.EndsWith("]") Then
                    p.Name = segment.Substring(0, open)
                    Dim index As String = segment.Substring(open + 1, segment.Length - open - 2).Trim()
                    If String.Equals(index, "j", StringComparison.OrdinalIgnoreCase) Then
                        p.Index = J
                    Else
                        p.Index = Integer.Parse(index, Globalization.CultureInfo.InvariantCulture)
                    End If
                End If
                parts.Add(p)
            Next
            Return parts
        End Function

        Private Function Find(ByVal jsonPath As String) As JToken
            Try
                Dim token As JToken = _root
                For Each p As PathPart In Parse(jsonPath)
                    Dim obj As JObject = TryCast(token, JObject)
                    If obj Is Nothing Then Return Nothing
                    token = obj(p.Name)
                    If p.Index >= 0 Then
                        Dim arr As JArray = TryCast(token, JArray)
                        If arr Is Nothing OrElse p.Index >= arr.Count Then Return Nothing
                        token = arr(p.Index)
                    End If
                    If token Is Nothing Then Return Nothing
                Next
                Return token
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    Public Class StringBuilder
        Friend ReadOnly Content As New System.Text.StringBuilder()

        Public Function Append(ByVal value As String) As Boolean
            Content.Append(value)
            Return True
        End Function

        Public Function GetAsString() As String
            Return Content.ToString()
        End Function

        Public Function WriteFile(ByVal path As String, ByVal charset As String, ByVal emitBom As Boolean) As Boolean
            Try
                WriteText(path, Content.ToString(), charset, emitBom)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class FileAccess
        Public Function WriteEntireTextFile(ByVal path As String, ByVal fileData As String, ByVal charset As String, ByVal includedPreamble As Boolean) As Boolean
            Try
                WriteText(path, fileData, charset, includedPreamble)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class Xml
        Private _doc As Global.System.Xml.XmlDocument

        Public Function LoadXml(ByVal xmlData As String) As Boolean
            Try
                Dim doc As New Global.System.Xml.XmlDocument()
                doc.LoadXml(xmlData)
                _doc = doc
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>The text of the element found by the tag path ("a|b|c", tags below the root, with or without their prefix).</summary>
        Public Function GetChildContent(ByVal tagPath As String) As String
            If _doc Is Nothing OrElse _doc.DocumentElement Is Nothing Then Return Nothing
            Dim node As Global.System.Xml.XmlNode = _doc.DocumentElement
            For Each tag As String In tagPath.Split("|"c)
                Dim found As Global.System.Xml.XmlNode = Nothing
                For Each child As Global.System.Xml.XmlNode In node.ChildNodes
                    If child.NodeType = Global.System.Xml.XmlNodeType.Element AndAlso (child.Name = tag OrElse child.LocalName = tag) Then
                        found = child
                        Exit For
                    End If
                Next
                If found Is Nothing Then Return Nothing
                node = found
            Next
            Return node.InnerText
        End Function
    End Class

    Public Class CkDateTime
        Private _value As DateTimeOffset = DateTimeOffset.MinValue

        ''' <summary>Takes an RFC 3339 / ISO 8601 timestamp; one with no zone is taken as UTC.</summary>
        Public Function SetFromTimestamp(ByVal timestamp As String) As Boolean
            Return DateTimeOffset.TryParse(timestamp, Globalization.CultureInfo.InvariantCulture,
                                           Globalization.DateTimeStyles.AssumeUniversal, _value)
        End Function

        Public Function GetDtObj(ByVal bLocal As Boolean) As DtObj
            Dim t As DateTime = If(bLocal, _value.ToLocalTime().DateTime, _value.UtcDateTime)
            ' Seconds are dropped here. Chilkat's DtObj also carries Second and other fields.
            Return New DtObj With {.Year = t.Year, .Month = t.Month, .Day = t.Day, .Hour = t.Hour, .Minute = t.Minute}
        End Function
    End Class

    Public Class DtObj
        Public Property Year As Integer
        Public Property Month As Integer
        Public Property Day As Integer
        Public Property Hour As Integer
        Public Property Minute As Integer
    End Class

    Public Class SecureString
        Friend ReadOnly Value As New Global.System.Security.SecureString()

        Public Function Append(ByVal str As String) As Boolean
            For Each c As Char In If(str, "")
                Value.AppendChar(c)
            Next
            Return True
        End Function
    End Class

End Namespace
