' Signs XML documents with an X.509 certificate in two ways. firmarDocumentoXml adds a plain
' enveloped XML-DSig signature to an in-memory document. FirmaXML_Xades produces a XAdES enveloped
' signature for a file on disk through the FirmaXadesNet library. FirmaXML_Xades gets its
' certificate either from a certificate file and password or, when the flag marks the argument as
' a thumbprint, from GetCertificateByThumbprint. That method searches the personal store of the
' current user before that of the local machine.
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.Security.Cryptography.Xml
Imports FirmaXadesNet
Imports FirmaXadesNet.Crypto
Public Class FirmaCH

    ''' <summary>
    ''' Changes the passed document in place: the signature element is appended as the last child of
    ''' the root, so the caller sees the signed result in the same XmlDocument. The certificate must
    ''' hold an RSA private key, because the key is cast to RSA for the key information.
    ''' </summary>
    Public Shared Sub firmarDocumentoXml(ByRef xmldocument As XmlDocument, ByVal certificado As X509Certificate2, referenciaUri As String)
        Dim signeture As SignedXml = New SignedXml(xmldocument)
        signeture.SigningKey = certificado.PrivateKey
        Dim signetureXML As System.Security.Cryptography.Xml.Signature = signeture.Signature

        'CREAMOS LAS REFERENCIAS QUE VAMOS A FIRMAR
        Dim referencia As Reference = New Reference()
        ' An empty URI signs the whole document; a value such as "#abc" signs only the element
        ' whose Id attribute is abc.
        referencia.Uri = referenciaUri
        ' The enveloped transform removes the Signature element before digesting. That is what
        ' lets the signature be appended inside the document it signs without changing the digest.
        referencia.AddTransform(New XmlDsigEnvelopedSignatureTransform())
        signetureXML.SignedInfo.AddReference(referencia)

        'CREAMOS LA INFORMACION DE LA LLAVE
        Dim keyInfo As KeyInfo = New KeyInfo()
        ' Both the RSA key value and the certificate go into KeyInfo, so a verifier can check the
        ' signature from the document alone.
        keyInfo.AddClause(New RSAKeyValue(CType(certificado.PrivateKey, RSA)))
        keyInfo.AddClause(New KeyInfoX509Data(CType(certificado, X509Certificate)))
        signetureXML.KeyInfo = keyInfo

        ' Digests the referenced content and signs SignedInfo. Any later change to the document,
        ' other than adding the signature element, makes verification fail.
        signeture.ComputeSignature()

        'ESTE ES EL DOCUMENTO XML FIRMADO
        Dim xmlDigitalSignature As XmlElement = signeture.GetXml()
        ' ImportNode is needed because GetXml builds the element in a different owner document,
        ' which AppendChild would reject.
        Dim xmlnode As XmlNode = xmldocument.DocumentElement.AppendChild(xmldocument.ImportNode(xmlDigitalSignature, True))
    End Sub


    ''' <summary>
    ''' pathXML is joined to the file names by plain concatenation, so it must end with a path
    ''' separator. For "salida\" the input is "salida\documento.xml" and the output is
    ''' "salida\documentoFirmadoXades.xml". With esThumbprint False, certificado is a certificate
    ''' file path opened with clave as its password; with True, clave is not used.
    ''' </summary>
    Public Sub FirmaXML_Xades(pathXML As String, certificado As String, esThumbprint As Boolean, clave As String)
        Try
            Dim certX509 As X509Certificate2
            If esThumbprint = True Then
                certX509 = GetCertificateByThumbprint(certificado)
            Else
                certX509 = New X509Certificate2(certificado, clave)
            End If

            'Inicializamos el servicio de firma
            Dim xadesService As New XadesService()

            'Definimos los parámetros de la firma
            Dim parametros As New FirmaXadesNet.Signature.Parameters.SignatureParameters()

            parametros.SignaturePolicyInfo = New FirmaXadesNet.Signature.Parameters.SignaturePolicyInfo()
            'política de firma en http://www.facturae.es/politica_de_firma_formato_facturae/politica_de_firma_formato_facturae_v3_1.pdf
            parametros.SignaturePolicyInfo.PolicyIdentifier = "http://www.facturae.es/politica_de_firma_formato_facturae/politica_de_firma_formato_facturae_v3_1.pdf"
            parametros.SignaturePolicyInfo.PolicyHash = "Ohixl6upD6av8N7pEvDABhEL6hM="
            ' ENVELOPED places the XAdES signature inside the signed document, rather than
            ' wrapping the document or keeping the signature apart.
            parametros.SignaturePackaging = FirmaXadesNet.Signature.Parameters.SignaturePackaging.ENVELOPED

            parametros.DataFormat = New FirmaXadesNet.Signature.Parameters.DataFormat()


            parametros.Signer = New FirmaXadesNet.Crypto.Signer(certX509)

            'Realizamos la firma
            Using fsDocumentaFirmar As New FileStream(pathXML + "documento.xml", FileMode.Open)
                ' The input stream stays open while Sign reads it, and the signed result is
                ' written to a separate file.
                Dim firmaxades As FirmaXadesNet.Signature.SignatureDocument = xadesService.Sign(fsDocumentaFirmar, parametros)

                firmaxades.Save(pathXML + "documentoFirmadoXades.xml")
                fsDocumentaFirmar.Close()

                firmaxades = Nothing
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Looks in the current user's "My" store first and falls back to the local machine's only when
    ''' nothing matched there. A match is a string comparison with the Thumbprint property, so the
    ''' argument must use the same text form. Throws CryptographicException when neither store holds
    ''' the certificate.
    ''' </summary>
    Public Function GetCertificateByThumbprint(thumbprintCertificado As String) As X509Certificate2
        Dim certificadoX509 As X509Certificate2 = Nothing
        Dim store As X509Store = New X509Store("My", StoreLocation.CurrentUser)

        Try
            ' OpenExistingOnly makes Open throw instead of creating the store when it does not
            ' exist.
            store.Open(OpenFlags.OpenExistingOnly)

            Dim certificates As X509Certificate2Collection = store.Certificates

            For Each item As X509Certificate2 In certificates
                If item.Thumbprint = thumbprintCertificado Then
                    certificadoX509 = item
                    Exit For
                End If
            Next

            If IsNothing(certificadoX509) Then
                ' The first store is closed here because the Finally block only closes whichever
                ' store the variable refers to last.
                store.Close()
                store = New X509Store("My", StoreLocation.LocalMachine)
                store.Open(OpenFlags.OpenExistingOnly)
                certificates = store.Certificates

                For Each item As X509Certificate2 In certificates
                    If item.Thumbprint = thumbprintCertificado Then
                        certificadoX509 = item
                        Exit For
                    End If
                Next
            End If

            If IsNothing(certificadoX509) Then
                Throw New CryptographicException("No se ha encontrado el certificado con el huella digital especificada en el almacen del usuario actual ni de la maquina local")
            End If
        Finally
            store.Close()
        End Try

        Return certificadoX509
    End Function
End Class
