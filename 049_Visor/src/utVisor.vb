Imports System.IO.Ports


Public Class utVisor
    ''' <summary>
    ''' Shared by every method; it stays closed between messages and is open only while a message is
    ''' being written.
    ''' </summary>
    Dim serial As SerialPort

    Public Sub New(nombrepuerto As String)
        serial = New SerialPort
        serial.PortName = nombrepuerto
        serial.BaudRate = 9600  '300;600;1200;4800 ;9600 ;19200
        serial.Parity = IO.Ports.Parity.None
        serial.DataBits = 8
        serial.StopBits = IO.Ports.StopBits.One
        serial.ReadBufferSize = 1024
        serial.WriteBufferSize = 1024
        serial.RtsEnable = False
        serial.DtrEnable = False
        ' DiscardNull stays at its default, False: Mono's SerialPort throws NotImplementedException when it is set.
        serial.Handshake = IO.Ports.Handshake.None
        ' Opening and closing at once makes a missing or busy port throw here, in the constructor,
        ' where nothing catches it.
        serial.Open()
        serial.Close()
    End Sub

    Public Function MostrarTexto(textolinea1 As String, producto As String, precio As String) As Boolean
        Dim resultado As Boolean = False

        If Controlpuerto() Then
            Try
                serial.Write(vbCr)
                serial.Write(vbFormFeed)
                ' Any exception here, including a null argument reaching AjustarLinea, is caught
                ' below and reported as True.
                serial.Write(AjustarLinea(textolinea1))                               'Linea 1
                serial.Write(vbCrLf)
                serial.Write(Lineaproducto(producto, precio))
                serial.Close()
            Catch ex As Exception
                serial.Close()
                resultado = True
            End Try
        Else
            resultado = True
        End If
        Return resultado
    End Function

    Public Function MostrarTexto(textolinea1 As String, textolinea2 As String) As Boolean
        Dim resultado As Boolean = False

        If Controlpuerto() Then
            Try
                serial.Write(vbCr)
                serial.Write(vbFormFeed)
                serial.Write(AjustarLinea(textolinea1))                               'Linea 1
                serial.Write(vbCrLf)
                serial.Write(AjustarLinea(textolinea2))
                serial.Close()
            Catch ex As Exception
                serial.Close()
                resultado = True
            End Try
        Else
            resultado = True
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Returns True when the port was already open or opens now, and False only when Open throws.
    ''' </summary>
    Private Function Controlpuerto() As Boolean
        Dim resultado As Boolean = True
        If serial.IsOpen = False Then
            Try
                serial.Open()
            Catch ex As Exception
                resultado = False
            End Try
        End If
        Return resultado
    End Function

    Private Function AjustarLinea(lineatexto As String) As String
        Dim resultado As String = lineatexto

        If resultado.Length < 20 Then
            ' Only left padding is added, e.g. "HOLA" (4) gets (20-4)/2 = 8 spaces. A half rounds
            ' to even: length 15 gives 2.5 → 2, and 17 gives 1.5 → 2.
            Dim espaciosblanco As Integer = (20 - resultado.Length) / 2
            If espaciosblanco > 0 Then
                For c = 1 To espaciosblanco
                    resultado = " " + resultado
                Next
            End If
        Else
            resultado = Mid(resultado, 1, 20)
        End If

        Return resultado
    End Function

    Private Function Lineaproducto(producto As String, precio As String) As String
        Dim resultado As String = ""
        ' The price is right-aligned, e.g. "1.50" leaves 16 characters, so "PAN" is padded to 16
        ' and the line is 20 long.
        Dim espacioblanco As Integer = 20 - precio.Length

        'Componiendo cadena con espacio en blanco entre producto y precio
        If producto.Length < espacioblanco Then
            Do Until producto.Length >= espacioblanco
                producto = producto + " "
            Loop
            resultado = producto + precio
        Else
            ' A long product keeps espacioblanco-2 characters plus ".." so the line stays 20. A
            ' price over 18 characters gives Mid a negative length, which throws.
            producto = Mid(producto, 1, espacioblanco - 2)
            producto = producto + ".."
            resultado = producto + precio
        End If

        Return resultado
    End Function

End Class
