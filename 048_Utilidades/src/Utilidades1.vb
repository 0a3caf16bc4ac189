Option Compare Text

Partial Public Class Utilidades1


    Public Property disco_num As String = ""
    Public Property proc As String = ""
    Public Property procAzure As String = ""
    Public Property cod_tipo_programa As Integer = 10
    Public Property tipo_programa As String = ""

    Public Property EstadoAz As Integer = 10

    Public Property TipoLicAz As Integer
    Public Property fCadAz As Date

    ''Creamos el sustituto de esta variable "NumId"
    Private _numIdStore As String
    Public Property NumId As String
        Get
            Return _numIdStore
        End Get
        Set(ByVal value As String)
            _numIdStore = value
        End Set
    End Property

    ''' <summary>El tipo de la licencia básica (ObtenerTipoLic); su código no está en este repositorio.</summary>
    Public Const S_BASICA As String = ""

    Private Const CodeSegmentA = "ZWTNMABCKL"
    Private Const CodeSegmentB = "NQPADSMT2B"

    Private _licenseCode As String

    'Constructor
    Sub New(_bd As ConexionBD, param1 As String, param2 As String, param3 As String, param4 As String)
        disco_num = param1
        proc = param2
        tipo_programa = param3
        _database = _bd
        _licenseCode = param4
    End Sub

    Public Function obtenerF_Instalacion() As Date
        Dim Resultado As Date = Date.Now     'Obtenemos el valor actual de la fecha

        Dim condicionConsultaUnica As String() = {"Select f_instalacion from sistema where 1 = 1  and clave = ", DecodeChunks(disco_num, "F_Instalacion"), " and proc = ", DecodeChunks(proc, "F_Instalacion"), ";"}

        ''Abrimos la tabla de sistema de la tabla actual de datos
        Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader(String.Concat(condicionConsultaUnica))

        If dtrRegistro.Read Then Resultado = ParseDateString(EncodeChunks(CStr(dtrRegistro("F_Instalacion")), "SISTEMA"))

        ''''Cerramos la referencia
        dtrRegistro.Close()

        Return Resultado

    End Function

    Public Function ObtenerFechaInicioLicencia() As Date
        Dim resultado As Date = Date.Now

        ''Tenemos que comprobar si la licencia es mensual o por usuarios
        Dim campoConsulta As String = ""

        Select Case CStr(ObtenerTipoLic())
            Case "0"
                campoConsulta = "F_InicioMensual"
            Case "M"
                campoConsulta = "F_InicioMensual"
            Case Else
                campoConsulta = "F_Instalacion"
        End Select
        ''Obtenemos la fecha de inicio de la licencia
        Dim condicionConsulta As String() = {"Select  ", campoConsulta, " from sistema where 1 = 1  and clave = ", DecodeChunks(disco_num, "F_Instalacion"), " and proc = ", DecodeChunks(proc, "F_Instalacion"), ";"}

        ''Abrimos la tabla de sistema de la tabla actual de datos
        Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader(String.Concat(condicionConsulta))

        If dtrRegistro.Read Then
            ''preparamos la cadena
            Dim cadena As String = CStr(dtrRegistro(campoConsulta))
            cadena = EncodeChunks(cadena, "SISTEMA")
            cadena = CStr(ParseDateString(cadena))
            resultado = CDate(cadena)
        End If
        ''Cerramos la tabla 
        dtrRegistro.Close()

        Return resultado

    End Function

    Public Function ObtenerFechaCaducidad() As Date
        Dim resultado As Date = Date.Now

        ''Tenemos que comprobar si la licencia es mensual o por usuarios
        Dim campoConsulta As String = ""

        Dim tipoLic As String = CStr(ObtenerTipoLic)

        If tipoLic <> "0" Then
            If tipoLic = "M" Then
                campoConsulta = "F_Fin_Mensual"
            ElseIf tipoLic = "P" Then
                campoConsulta = "F_Fin_Prorroga"
            Else
                campoConsulta = "F_Instalacion"
            End If
        Else
            campoConsulta = "L"
        End If


        If campoConsulta <> "" Then
            Dim condicionConsulta As String() = {"Select  ", campoConsulta, " from sistema where 1 = 1  and clave = ", DecodeChunks(disco_num, "F_Instalacion"), " and proc = ", DecodeChunks(proc, "F_Instalacion"), ";"}

            ''Abrimos la tabla de sistema de la tabla actual de datos
            Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader(String.Concat(condicionConsulta))

            If dtrRegistro.Read Then
                ''preparamos la cadena
                Dim cadena As String = CStr(dtrRegistro(campoConsulta))
                cadena = EncodeChunks(cadena, "SISTEMA")
                cadena = CStr(ParseDateString(cadena))
                resultado = CDate(cadena)
            End If
            ''Cerramos la tabla 
            dtrRegistro.Close()
        Else
            resultado = ObtenerFechaInicioLicencia.AddDays(365)
        End If

        Return resultado

    End Function

    Public Function ObtenerTipoLic() As Integer

        Dim resultado As Integer = 0

        Dim TipoL As String = ""

        Dim cadenaDisco As String = DecodeChunks(disco_num, "F_Instalacion")
        Dim cadenaProc As String = DecodeChunks(proc, "F_Instalacion")

        Dim condicionConsulta As String() = {"Select  RTIPOL from sistema where CLAVE = ", cadenaDisco, " AND PROC = ", cadenaProc, ";"}

        ''Abrimos la tabla de sistema de la tabla actual de datos
        Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader(String.Concat(condicionConsulta))

        If dtrRegistro.Read Then TipoL = CStr(IIf(IsDBNull(dtrRegistro("RTIPOL")), 0, dtrRegistro("RTIPOL")))

        ''Cerramos la tabla 
        dtrRegistro.Close()

        ''la licencia esta guardada segun el tipo de letra
        If TipoL.Length > 3 Then resultado = CInt(EncodeChunks(TipoL.Substring(0, 1), "F_Instalacion"))

        Return resultado
    End Function

    Public Function ObtenerEmpeceComo() As Boolean

        Dim resultado As Boolean = False

        Dim nKey As String = disco_num & proc

        ''Abrimos la tabla de sistema de la tabla actual de datos
        Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader("Select * from sistema where Parametro1 is not null and parametro2 = " & nKey & ";")

        If dtrRegistro.Read Then resultado = True

        ''Cerramos la tabla 
        dtrRegistro.Close()

        Return resultado

    End Function

    Public Function numeroActual(ByVal tabla As String) As Integer
        Dim resultado As String = "0"

        Dim condicion As String = ""
        Select Case UCase(tabla)
            Case "SISTEMA"
                condicion = "califica"
            Case "ARTICULOS"
                condicion = "calcodigo"
        End Select

        Dim condicionConsulta As String() = {"Select Max(", condicion, ") as numero from ", tabla, " where ", condicion, " > 0 and clave = ", DecodeChunks(disco_num, tabla), " and ", condicion, " > 0 and proc = ", DecodeChunks(proc, tabla), ";"}

        ''Abrimos la tabla de sistema de la tabla actual de datos
        Dim dtrRegistro As DataTableReader = _database.ConsultaBD_DataTableReader(String.Concat(condicionConsulta))

        If dtrRegistro.Read Then resultado = CStr(dtrRegistro(0))

        ''Cerramos la tabla 
        dtrRegistro.Close()

        Return CInt(Val(resultado))

    End Function


    Private Function FormatDateCode(FechaLicencia As Date) As String
        Dim Resultado As String = CStr(FechaLicencia.Day)
        Dim Mes As String = CStr(FechaLicencia.Month)
        Dim Ano As String = Right(CStr(Year(FechaLicencia)), 2)

        Resultado = CStr(IIf(Len(Resultado) = 1, "0" & Resultado, Resultado))
        Mes = CStr(IIf(Len(Mes) = 1, "0" & Mes, Mes))

        Return Resultado & Mes & Ano
    End Function

End Class
