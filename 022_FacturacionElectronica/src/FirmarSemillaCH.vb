' Builds and signs the seed document used to request a token, and sends it to a token service.
' FirmarSemilla wraps the seed in a getToken/item/Semilla document and loads the certificate
' through FirmarDocumento. It then hands both to firmarDocumentoSemilla, which appends an
' enveloped signature over the whole document and returns it as text. EnviarSemilla sends such
' signed text to the token service and keeps the reply's text in accessSeed, the only state the
' class holds between calls.
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Data.SqlClient
Imports System.Security.Cryptography.Xml
Imports Utilidades.Funciones


Public Class FirmarSemillaCH

    ''' <summary>
    ''' Set only by EnviarSemilla; it keeps its previous value if the service call throws.
    ''' </summary>
    Public Property accessSeed As String
    ''' <summary>
    ''' Unlike FirmaCH.firmarDocumentoXml, this takes and returns a string, always signs the whole
    ''' document and drops any XML declaration from the result.
    ''' </summary>
    Public Function firmarDocumentoSemilla(documento As String, certificado As X509Certificate2) As String
        Dim doc As XmlDocument = New XmlDocument
        ' With PreserveWhitespace False, whitespace-only text between elements is dropped on load,
        ' so the signature covers the compact form that InnerXml later returns.
        doc.PreserveWhitespace = False
        doc.LoadXml(documento)

        Dim signeture As SignedXml = New SignedXml(doc)
        signeture.SigningKey = certificado.PrivateKey
        Dim signetureXML As Signature = signeture.Signature

        'CREAMOS LAS REFERENCIAS QUE VAMOS A FIRMAR
        Dim referencia As New Reference("")
        ' The empty URI given to Reference covers the whole document, and this transform keeps the
        ' signature itself out of the digest.
        Dim env As XmlDsigEnvelopedSignatureTransform = New XmlDsigEnvelopedSignatureTransform()
        referencia.AddTransform(env)
        signetureXML.SignedInfo.AddReference(referencia)

        'CREAMOS LA INFORMACION DE LA LLAVE
        Dim keyInfo As KeyInfo = New KeyInfo()
        ' Casting PrivateKey to RSA throws InvalidCastException for a non-RSA certificate. A
        ' certificate of Nothing already fails at SigningKey. FirmarSemilla turns either failure
        ' into an empty result.
        keyInfo.AddClause(New RSAKeyValue(CType(certificado.PrivateKey, RSA)))
        keyInfo.AddClause(New KeyInfoX509Data(CType(certificado, X509Certificate)))
        signetureXML.KeyInfo = keyInfo

        signeture.ComputeSignature()

        'ESTE ES EL DOCUMENTO XML FIRMADO
        Dim xmlDigitalSignature As XmlElement = signeture.GetXml()
        Dim xmlnode As XmlNode = doc.DocumentElement.AppendChild(doc.ImportNode(xmlDigitalSignature, True))
        ' Removing the declaration after signing leaves the digest unchanged, since canonical XML
        ' omits the declaration. The document built by FirmarSemilla has none, so this only
        ' matters for input text that starts with one.
        If TypeOf doc.FirstChild Is XmlDeclaration Then
            doc.RemoveChild(doc.FirstChild)
        End If

        Return doc.InnerXml
    End Function

    ''' <summary>
    ''' Returns the certificate rather than signing anything. Any failure, such as a missing file, a
    ''' wrong password or an unknown thumbprint, is swallowed and yields Nothing.
    ''' </summary>
    Private Function FirmarDocumento(pathCert As String, esThumbprint As Boolean, pass As String) As X509Certificate2
        Dim cert As X509Certificate2 = Nothing
        Try
            If esThumbprint Then
                cert = GetCertificateByThumbprint(pathCert)
            Else
                cert = New X509Certificate2(pathCert, pass)
            End If
        Catch ex As Exception

        End Try

        Return cert
    End Function

    ''' <summary>
    ''' Same two-store search as in FirmaCH: current user first, then local machine, with an exact
    ''' comparison against Thumbprint and a CryptographicException when nothing matches.
    ''' </summary>
    Public Function GetCertificateByThumbprint(thumbprintCertificado As String) As X509Certificate2
        Dim certificadoX509 As X509Certificate2 = Nothing
        Dim store As X509Store = New X509Store("My", StoreLocation.CurrentUser)

        Try
            store.Open(OpenFlags.OpenExistingOnly)

            Dim certificates As X509Certificate2Collection = store.Certificates

            For Each item As X509Certificate2 In certificates
                If item.Thumbprint = thumbprintCertificado Then
                    certificadoX509 = item
                    Exit For
                End If
            Next

            If IsNothing(certificadoX509) Then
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

    ''' <summary>
    ''' Returns an empty string when signing fails instead of throwing. The seed text is used
    ''' exactly as given.
    ''' </summary>
    Public Function FirmarSemilla(seed As String, certificado As String, esThumbprint As Boolean, clave As String) As String
        ' For seed "012345" the document is
        ' <getToken><item><Semilla>012345</Semilla></item></getToken>.
        Dim retorno As String = String.Empty
        ' The seed is placed in the document exactly as issued, so leading zeros and every digit
        ' are kept.
        Dim documentoSemilla As String = String.Format("<getToken><item><Semilla>{0}</Semilla></item></getToken>", seed)
        ' This call sits outside the Try but does not throw, because FirmarDocumento swallows its
        ' own errors. A Nothing certificate fails inside the Try instead.
        Dim certificadoX509 As X509Certificate2 = FirmarDocumento(certificado, esThumbprint, clave)
        Try

            retorno = firmarDocumentoSemilla(documentoSemilla, certificadoX509)

        Catch ex As Exception
            retorno = String.Empty
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' docSemilla is meant to be the signed text from FirmarSemilla. Result waits synchronously for
    ''' the asynchronous call, and the client is closed whether or not the call succeeds.
    ''' </summary>
    Public Sub EnviarSemilla(docSemilla As String)
        Dim userToken As String = ""

        Dim client As New Servicio_GetTokenFroSeed_CH_DESARROLLO.GetTokenFromSeedClient
        Try
            Dim state As String = client.getState
            Dim soap = client.getTokenAsync(docSemilla).Result
            Dim resp As Servicio_GetTokenFroSeed_CH_DESARROLLO.GetTokenFromSeed = soap
            ' accessSeed receives the ToString text of the reply object as is.
            userToken = resp.ToString
            accessSeed = userToken
        Finally
            client.Close()
        End Try
    End Sub

End Class
