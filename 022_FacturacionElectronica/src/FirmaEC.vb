' Signs an XML file with XAdES through FirmaXadesNet, taking the certificate either from a file
' with its password or from the Windows stores by thumbprint. FirmaXML_Xades reads Documento.xml
' under a path prefix, wraps it in an enveloping signature and saves DocumentoFirmado.xml beside
' it, calling GetCertificateByThumbprint when a thumbprint is given.
Imports System.IO

Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports FirmaXadesNet
Imports FirmaXadesNet.Signature
Imports FirmaXadesNet.Signature.Parameters
Imports FirmaXadesNet.Crypto
Imports System.Xml

Public Class FirmaEC

    ''' <summary>
    ''' pathXML is joined to file names by plain concatenation, so it must end with a separator:
    ''' C:\docs\ reads C:\docs\Documento.xml, while C:\docs would read C:\docsDocumento.xml. clave
    ''' is used only when esThumbprint is False.
    ''' </summary>
    Public Sub FirmaXML_Xades(pathXML As String, certificado As String, esThumbprint As Boolean, clave As String)
        Try

            Dim cert As X509Certificate2
            ' Load certificate
            If esThumbprint = True Then
                cert = GetCertificateByThumbprint(certificado)
            Else
                cert = New X509Certificate2(certificado, clave)
            End If

            Dim xadesService As XadesService = New XadesService()
            Dim parametros As SignatureParameters = New SignatureParameters()

            parametros.SignaturePolicyInfo = New SignaturePolicyInfo()
            parametros.SignaturePolicyInfo.PolicyIdentifier = "http://www.facturae.es/politica_de_firma_formato_facturae/politica_de_firma_formato_facturae_v3_1.pdf"

            ' ENVELOPING puts the original document inside the signature element.
            parametros.SignaturePackaging = SignaturePackaging.ENVELOPING
            parametros.DataFormat = New DataFormat()

            parametros.Signer = New Signer(cert)

            ' FileMode.Open fails if Documento.xml does not exist, and that exception reaches the
            ' caller through the rethrow below.
            Using output As FileStream = New FileStream(pathXML & "Documento.xml", FileMode.Open)
                Dim sigDoc = xadesService.Sign(output, parametros)

                sigDoc.Save(pathXML & "DocumentoFirmado.xml")

                output.Close()
                sigDoc = Nothing
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Searches the current user's personal store, then the local machine's, returning the first
    ''' certificate whose Thumbprint equals the argument, so the argument must be written as
    ''' Thumbprint formats it, without spaces.
    ''' </summary>
    Public Function GetCertificateByThumbprint(thumbprintCertificado As String) As X509Certificate2
        Dim certificado As X509Certificate2 = Nothing ' El certificado
        Dim store As X509Store = New X509Store("My", StoreLocation.CurrentUser)
        ' Obtener certificados almacén personal del Usuario
        Try
            ' OpenExistingOnly makes Open fail rather than create a missing store.
            store.Open(OpenFlags.OpenExistingOnly)
            Dim certs As X509Certificate2Collection = store.Certificates

            For Each cert As X509Certificate2 In certs
                ' Comprobar si el thumbprint coincide con el buscado
                If cert.Thumbprint = thumbprintCertificado Then
                    certificado = cert
#If DEBUG Then
                    ' Indicaciones durante el Debug
                    Console.WriteLine("El certificado " + cert.SubjectName.Name + " tiene caducidad: " + cert.NotAfter.ToString())
#End If
                    ' Detener la iteración
                    Exit For
                End If

            Next

            ' Si no está en la Tienda de Usuario Actual, buscar por Maquina local
            If IsNothing(certificado) Then
                ' The first store is closed before the variable is replaced, because Finally
                ' closes only the store the variable holds last.
                store.Close()
                store = New X509Store("My", StoreLocation.LocalMachine)
                store.Open(OpenFlags.OpenExistingOnly)
                certs = store.Certificates

                For Each cert As X509Certificate2 In certs
                    If cert.Thumbprint = thumbprintCertificado Then
                        certificado = cert
                        ' Detener la iteración
                        Exit For
                    End If
                Next
            End If


            If IsNothing(certificado) Then
                ' Neither store held the thumbprint, so the caller gets an exception instead of
                ' Nothing.
                Throw New CryptographicException("No se encontró el certificado")
            End If

        Finally
            store.Close()
        End Try

        Return certificado

    End Function

End Class
