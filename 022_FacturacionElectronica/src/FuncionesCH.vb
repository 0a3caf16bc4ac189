' Converts text to and from Base64 through UTF-8 bytes, optionally parsing the decoded text as
' XML.
Imports System.Text
Imports System.Xml

Public Class FuncionesCH

    ''' <summary>
    ''' Invalid Base64 throws FormatException; decoded text that is not well-formed XML throws
    ''' XmlException.
    ''' </summary>
    Public Shared Function DecodeBase64ToXML(valor As String) As XmlDocument
        Dim base64EncodedBytes As Byte() = System.Convert.FromBase64String(valor)
        Dim originalString As String = System.Text.Encoding.UTF8.GetString(base64EncodedBytes)
        Dim docxml As New XmlDocument
        docxml.LoadXml(originalString)
        Return docxml
    End Function

    Public Shared Function DecodeBase64ToString(valor As String) As String
        Dim base64EncodedBytes As Byte() = System.Convert.FromBase64String(valor)
        Return System.Text.Encoding.UTF8.GetString(base64EncodedBytes)
    End Function

    Public Shared Function EncodeStrToBase64(valor As String) As String

        Dim encStr As Byte() = System.Text.Encoding.UTF8.GetBytes(valor)
        ' For "abc" the bytes 61 62 63 give "YWJj".
        Return System.Convert.ToBase64String(encStr)
    End Function

End Class
