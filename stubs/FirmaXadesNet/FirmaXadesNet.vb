' Stand-in for FirmaXadesNet, the XAdES signing library that 022's FirmaCH and FirmaEC call, which is not served
' here. It signs with the framework's SignedXml (XML-DSig, RSA-SHA1, the certificate in KeyInfo): ENVELOPED appends
' the signature to the document, ENVELOPING puts the document inside the signature as its Object "Documento".
' The signature policy is only kept in the parameters: no XAdES qualifying properties are written.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Xml
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters

Namespace FirmaXadesNet
    Public Class XadesService
        Public Function Sign(entrada As Stream, parametros As SignatureParameters) As SignatureDocument
            Dim documento As New XmlDocument() With {.PreserveWhitespace = True}
            documento.Load(entrada)
            Dim cert As X509Certificate2 = parametros.Signer.Certificate
            Dim referencia As New Reference("")
            Dim firmado As XmlDocument = documento
            Dim objeto As XmlElement = Nothing
            If parametros.SignaturePackaging = SignaturePackaging.ENVELOPING Then
                ' The signature is built around the document first, so that the Object is digested where it stays.
                firmado = New XmlDocument() With {.PreserveWhitespace = True}
                Dim raiz = firmado.AppendChild(firmado.CreateElement("Signature", SignedXml.XmlDsigNamespaceUrl))
                objeto = CType(raiz.AppendChild(firmado.CreateElement("Object", SignedXml.XmlDsigNamespaceUrl)), XmlElement)
                objeto.SetAttribute("Id", "Documento")
                objeto.AppendChild(firmado.ImportNode(documento.DocumentElement, True))
                referencia.Uri = "#Documento"
            Else
                referencia.AddTransform(New XmlDsigEnvelopedSignatureTransform())
            End If
            Dim firma As New SignedXml(firmado) With {.SigningKey = cert.PrivateKey}
            firma.AddReference(referencia)
            firma.KeyInfo = New KeyInfo()
            firma.KeyInfo.AddClause(New KeyInfoX509Data(cert))
            firma.ComputeSignature()

            If objeto Is Nothing Then
                firmado.DocumentElement.AppendChild(firmado.ImportNode(firma.GetXml(), True))
            Else
                For Each nodo As XmlNode In firma.GetXml().ChildNodes
                    objeto.ParentNode.InsertBefore(firmado.ImportNode(nodo, True), objeto)
                Next
            End If
            Return New SignatureDocument With {.Document = firmado}
        End Function
    End Class
End Namespace

Namespace FirmaXadesNet.Crypto
    Public Class Signer
        Public ReadOnly Property Certificate As X509Certificate2

        Public Sub New(certificado As X509Certificate2)
            Certificate = certificado
        End Sub
    End Class
End Namespace

Namespace FirmaXadesNet.Signature
    Public Class SignatureDocument
        Public Property Document As XmlDocument

        Public Sub Save(ruta As String)
            Document.Save(ruta)
        End Sub
    End Class
End Namespace

Namespace FirmaXadesNet.Signature.Parameters
    Public Enum SignaturePackaging
        ENVELOPED
        ENVELOPING
    End Enum

    Public Class SignaturePolicyInfo
        Public Property PolicyIdentifier As String
        Public Property PolicyHash As String
    End Class

    Public Class DataFormat
    End Class

    Public Class SignatureParameters
        Public Property SignaturePolicyInfo As SignaturePolicyInfo
        Public Property SignaturePackaging As SignaturePackaging
        Public Property DataFormat As DataFormat
        Public Property Signer As Crypto.Signer
    End Class
End Namespace
