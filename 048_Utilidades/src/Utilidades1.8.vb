Imports Microsoft.Win32

Partial Public Class Utilidades1

    ''' <summary>Relleno de las cifras de Cifras.</summary>
    Private Const BASE As String = "0"

    ''' <summary>Código del procesador del terminal (el proc del constructor).</summary>
    Private ReadOnly Property ProcessCode As String
        Get
            Return proc
        End Get
    End Property

    ''' <summary>
    ''' Cifra el texto con la clave carácter a carácter (XOR); aplicado dos veces con la misma clave
    ''' devuelve el texto. Sin clave devuelve el texto tal cual.
    ''' </summary>
    Private Function Crypt(ByVal texto As String, ByVal clave As String) As String
        If String.IsNullOrEmpty(clave) OrElse texto Is Nothing Then Return texto
        Dim sb As New System.Text.StringBuilder(texto.Length)
        For i As Integer = 0 To texto.Length - 1
            sb.Append(ChrW(AscW(texto(i)) Xor AscW(clave(i Mod clave.Length))))
        Next
        Return sb.ToString
    End Function

    ''' <summary>Dato del terminal para la tabla, codificado como los datos locales.</summary>
    Private Function CogerDatosTerminal(ByVal dato As String, ByVal tabla As String) As String
        Return DecodeChunks(dato, tabla)
    End Function

    ''' <summary>Guarda (o borra, con "") el registro del programa en el registro del usuario.</summary>
    Private Sub SaveRegistration(ByVal registro As String)
        Using clave As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Utilidades1\" & tipo_programa)
            clave.SetValue(disco_num & proc, registro)
        End Using
    End Sub

    ''' <summary>
    ''' Comprueba las fechas de la licencia: True mientras no se ha superado la fecha de caducidad.
    ''' </summary>
    Public Function ComprobarFechas(ByVal tipoLic As Integer) As Boolean
        Return Date.Today <= ObtenerFechaCaducidad().Date
    End Function

    ''' <summary>
    ''' Recordatorio de la edición Windows: True mientras su plazo (la fecha de caducidad) no ha vencido.
    ''' </summary>
    Private Function IsReminderDue() As Boolean
        Return Date.Today <= ObtenerFechaCaducidad().Date
    End Function

    ''' <summary>
    ''' Registro de la edición Windows tras pedir la reparación o el cambio de equipo: se borra el
    ''' registro guardado, para que el programa vuelva a registrarse con lo que conceda el servidor.
    ''' </summary>
    Public Sub RegOkWin()
        SaveRegistration("")
    End Sub

End Class
