' Base64 helpers that treat the encoded bytes as UTF-8 text; for example EncodeStrToBase64("abc")
' gives "YWJj" and DecodeBase64ToString turns it back.
Imports System.Text
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Xml

Public Class FuncionesEC
    ''' <summary>
    ''' Malformed Base64 raises FormatException from FromBase64String, and text that is not
    ''' well-formed XML raises an exception from LoadXml.
    ''' </summary>
    Public Shared Function DecodeBase64ToXML(valor As String) As XmlDocument
        Dim b() As Byte = Convert.FromBase64String(valor)
        Dim stringData As String = Encoding.UTF8.GetString(b)
        Dim xmlNew = New XmlDocument
        xmlNew.LoadXml(stringData)
        Return xmlNew
    End Function
    Public Shared Function DecodeBase64ToString(valor As String) As String
        Dim b() As Byte = Convert.FromBase64String(valor)
        Return Encoding.UTF8.GetString(b)
    End Function
    Public Shared Function EncodeStrToBase64(valor As String) As String
        Dim toEncodeAsBytes As Byte() = Encoding.UTF8.GetBytes(valor)
        Return Convert.ToBase64String(toEncodeAsBytes)
    End Function
End Class
