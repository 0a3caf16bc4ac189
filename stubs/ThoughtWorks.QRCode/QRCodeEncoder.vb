' Stand-in for the ThoughtWorks.QRCode library (QRCodeEncoder), which is not served here. Only the members
' the program calls. The encoding is handed on to the QRCoder package (QRCodeGenerator); the modules are drawn
' as the encoder drew them: QRCodeScale pixels each, foreground on background, without a quiet zone.
Imports System.Drawing
Imports System.Text

Namespace ThoughtWorks.QRCode.Codec

    Public Class QRCodeEncoder

        Public Enum ENCODE_MODE
            ALPHA_NUMERIC
            NUMERIC
            [BYTE]
        End Enum

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeScale As Integer = 4
        ' 0 lets the encoder choose the smallest version that holds the data.
        Public Property QRCodeVersion As Integer = 7
        Public Property QRCodeBackgroundColor As Color = Color.White
        Public Property QRCodeForegroundColor As Color = Color.Black

        Public Function Encode(content As String, encoding As Encoding) As Bitmap
            Dim datos As QRCoder.QRCodeData = New QRCoder.QRCodeGenerator().CreateQrCode(content, QRCoder.QRCodeGenerator.ECCLevel.M,
                QRCodeEncodeMode = ENCODE_MODE.BYTE AndAlso encoding.CodePage = System.Text.Encoding.UTF8.CodePage,
                requestedVersion:=If(QRCodeVersion = 0, -1, QRCodeVersion))
            Dim modulos = datos.ModuleMatrix
            Dim lado As Integer = 17 + 4 * datos.Version
            Dim margen As Integer = (modulos.Count - lado) \ 2

            Dim imagen As New Bitmap(lado * QRCodeScale, lado * QRCodeScale)
            Using g As Graphics = Graphics.FromImage(imagen), fondo As New SolidBrush(QRCodeBackgroundColor), tinta As New SolidBrush(QRCodeForegroundColor)
                g.FillRectangle(fondo, 0, 0, imagen.Width, imagen.Height)
                For fila = 0 To lado - 1
                    For columna = 0 To lado - 1
                        If modulos(fila + margen)(columna + margen) Then g.FillRectangle(tinta, columna * QRCodeScale, fila * QRCodeScale, QRCodeScale, QRCodeScale)
                    Next
                Next
            End Using
            Return imagen
        End Function

    End Class

End Namespace
