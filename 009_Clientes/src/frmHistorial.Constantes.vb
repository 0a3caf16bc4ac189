' Los nombres que el historial del cliente (frmHistorial) usa para las columnas de su rejilla, las de
' las facturas y tickets que lee y sus consultas de configuración.

' Columnas de la rejilla de consumos (gridConsumo).
Friend NotInheritable Class Historial
    Public Const IDENTIFICADOR As String = "numFac"
    Public Const NUMERO_FACTURA As String = "NumAbono"
    Public Const PRODUCTO_ORIGINAL As String = "NumConsumo"
    Public Const FECHA As String = "fechaConsumo"
    Public Const UNIDADES As String = "unidades"
    Public Const DETALLE As String = "itemconsumo"
    Public Const PROFESIONAL As String = "empleadoconsumo"
    Public Const IMPORTE As String = "precioconsumo"
    Public Const PROVEEDOR As String = "pago"
    Public Const COMPARTIDO As String = "caracteristicaventa"
    Public Const DEPARTAMENTO As String = "tipo_venta"
End Class

' Columnas de los tickets y de las facturas de venta.
Friend NotInheritable Class FichaTickets
    Public Const FECHA As String = "fecha_hora"
    Public Const DESCRIPCION As String = "descripcion"
    Public Const TRABAJADOR As String = "trabajador"
    Public Const UNIDADES As String = "unidades"
    Public Const IMPORTE As String = "importe"
    Public Const SERVICIO_COMPARTIDO As String = "compartido"
End Class

Friend NotInheritable Class FichaCli_Tickets
    Public Const NOMBRE_APELLIDOS As String = "nombre_apellidos"
End Class

Friend NotInheritable Class FichaEmpleados
    Public Const PROVEEDOR As String = "proveedor"
End Class

Friend NotInheritable Class FichaServiciosEnRegalos
    Public Const CODIGO_TABLA As String = "codigo"
End Class

Friend NotInheritable Class FichaServicios
    Public Const DEPARTAMENTO As String = "departamento"
End Class

Friend NotInheritable Class FichaVentas_TPV
    Public Const CODIGO As String = "codigo_producto"
End Class

Friend NotInheritable Class FacturasVentas
    Public Const CODIGO As String = "id"
    Public Const COD_CLIENTE As String = "cod_cliente"
    Public Const FECHA As String = "F"
    Public Const CONCEPTO As String = "concepto"
    Public Const SERVICIO_COMPARTIDO As String = "compartido"
    Public Const DPTO_CLIENTE As String = "dpto_cliente"
End Class

Friend NotInheritable Class Facturas
    Public Const ESTADO_FACTURA As String = "f.estado"
End Class

' Configuración de la numeración y de los decimales (tabla Configuracion: Campo, Valor).
Friend NotInheritable Class Config
    Public Const VALOR As String = "Valor"
End Class

Friend NotInheritable Class FichaFacturasSinCobro
    Public Const VERSION As String = "Valor"
    Public Const SQL_NUM_FACTURAS_SINCOBRO As String = "SELECT Valor FROM Configuracion WHERE Campo='DobleNumeracion'"
End Class

' Cómo factura el centro; Gesc0 y Gesc2 llevan tickets aparte de las facturas.
Friend Enum TipoFacturador
    Gesc0 = 0
    Gesc1 = 1
    Gesc2 = 2
End Enum

' Lo que devuelve la búsqueda de clientes (005): las columnas de la fila unidas por "_", o "NINGUNO".
Friend NotInheritable Class Recursos
    Public Const cValorCancelar As String = "NINGUNO"
    Public Const cSeparadorCampos As String = "_"
End Class

Friend Module HistorialConsultas
    Public Const NOMBRE_TABLA_FACTURAS As String = "FACTURAS"
    Public Const MascaraFechaFormato As String = "dd/MM/yyyy"
    Public Const GesClinicasAbs_FACTURAS_SINCOBRO As String = "Tickets"
    Public Const CAMPO_DEFAULT_DECIMALES_TPV As Integer = 2
    Public Const SqlObtenerLDInicialSinCobro As String = "SELECT Valor FROM Configuracion WHERE Campo='TipoFacturador'"
    Public Const SqlObtenerNumDecimales As String = "SELECT Valor FROM Configuracion WHERE Campo='DecimalesTPV'"
    Public Const SqlCargaTicketsHistorial As String = "SELECT * FROM TICKETS th WHERE th.cod_cliente = <COD_CLIE>"
    ' Fichas del programa cuyo nombre de base lleva las ventas compartidas entre empleados.
    Public Const COD_FICHA_AGENDA As String = "AGENDA"
    Public Const COD_FICHA_VENTAS As String = "VENTAS"
    Public Const COD_FICHA_VENTAS_TPV As String = "VENTAS_TPV"
    Public Const COD_FICHA_OBJETIVOS As String = "OBJETIVOS"
    Public Const COD_FICHA_AUDITORIA As String = "AUDITORIA"
End Module
