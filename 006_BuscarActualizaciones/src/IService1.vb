' Contrato (lado cliente) del servicio remoto de licencias y actualizaciones "ActualizacionesAzure".
' El servidor no está en este repositorio; la dirección del servicio sale de msj.
Imports System.ServiceModel

Namespace ActualizacionesAzure

    ''' <summary>
    ''' ServiceContract marks this interface as a WCF contract. Only the members tagged
    ''' OperationContract become operations a client proxy can call. The remote service must declare
    ''' matching names and signatures, or calls will not match its operations.
    ''' </summary>
    <ServiceContract()>
    Public Interface IService1

        <OperationContract()>
        Function EstaActivo() As Boolean

        <OperationContract()>
        Function ObtenerMensaje(parametro As String) As String

        <OperationContract()>
        Function GuardarEstadoPromocion(estadoPromocion As String, mensaje As String, clavePromocion As Long) As Boolean

        ''' <summary>
        ''' ByRef parameters travel both ways: their values are sent and then replaced from the
        ''' reply, so callers read the registration and promotion results from them alongside the
        ''' Boolean. estadoPromocionConsulta is passed by value and is only sent. Parameter names
        ''' and order shape the message, so both sides must change together.
        ''' </summary>
        <OperationContract()>
        Function ComprobarLicencia(sitio As String, disco_num As String, procAzure As String, tipoPrograma As String, numero As Long,
                                   rutaArchivo As String, fechaActualizacion As String, url As String, version As String, estado As String,
                                   dias As Long, Id As String, compilacion As String, fechaInstalacion As Date, fechaCaducidad As Date, tipoLic As Integer,
                                   ByRef mensajeRegistro As String, ByRef estadoRegistro As Long, ByRef codigoRegistro As Integer,
                                   ByRef clavePromocion As String, ByRef fechaInicioPromocion As Date, ByRef fechaFinPromocion As Date,
                                   ByRef textoPromocion As String, ByRef descPromo As Double, ByRef estadoPromocion As Long,
                                   estadoPromocionConsulta As String, ByRef estadoComprobaciones As Long) As Boolean

        ''' <summary>
        ''' protocolo is ByRef, so the value passed in is sent and may come back changed. The
        ''' licence date, licence type and discount results also return through ByRef parameters.
        ''' </summary>
        <OperationContract()>
        Function ActualizarDemo(ByRef protocolo As String, disco_num As String, procAzure As String, numero As Long, rutaArchivo As String,
                                fechaActualizacion As String, url As String, tipoPrograma As Integer, version As String,
                                fechaInstalacion As Date, fechaCaducidad As Date, tipoLic As Integer, estado As String, dias As Long,
                                Id As String, compilacion As String, parametro As String, sitioDescarga As String,
                                ByRef fechaCadLicenciaAz As Date, ByRef TipoLicAz As Integer, ByRef descuento As Double,
                                ByRef estadoRegistro As Long, ByRef codigoRegistro As Integer, ByRef clavePromocion As String,
                                ByRef fechaInicioPromocion As Date, ByRef fechaFinPromocion As Date, ByRef textoPromocion As String,
                                ByRef descPromo As Double, ByRef estadoPromocion As Long, estadoPromocionConsulta As String,
                                ByRef estadoComprobaciones As Long) As Boolean

        ''' <summary>
        ''' All four parameters are only sent, and the single result comes back as a String.
        ''' </summary>
        <OperationContract()>
        Function GenerarLicencia(numero As Integer, fechaCaducidad As Date, tipoPrograma As Integer, tipoLic As Integer) As String

        ''' <summary>
        ''' Only mensajeRegistro and codigoRegistro are written back from the reply. Every other
        ''' parameter is only sent.
        ''' </summary>
        <OperationContract()>
        Function GrabarLicencia(licenciaTemporal As String, fechaInstalacion As Date, fechaCaducidad As Date, tipoPrograma As Integer,
                                tipoLic As Integer, fechaActualizacion As String, url As String, version As String, Id As String,
                                compilacion As String, ByRef mensajeRegistro As String, ByRef codigoRegistro As Integer,
                                disco_num As String, procAzure As String, estado As String, numero As Long, dias As Long,
                                parametro As String) As Boolean

        <OperationContract()>
        Function ObtenerVersionNueva(tipoPrograma As Integer) As String

        ''' <summary>
        ''' respuesta, codigoRegistro and estadoRegistro are returned through ByRef, next to the
        ''' Boolean result.
        ''' </summary>
        <OperationContract()>
        Function RegistrarLicencia(licencia As String, disco_num As String, procAzure As String, tipoPrograma As String,
                                   ByRef respuesta As String, ByRef codigoRegistro As Integer, ByRef estadoRegistro As Long) As Boolean

        <OperationContract()>
        Function ObtenerLicencia_X_LicenciaTemporal(protocolo As String, tipoPrograma As Integer) As String

    End Interface

End Namespace
