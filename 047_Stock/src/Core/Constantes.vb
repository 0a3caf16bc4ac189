' Nombres que usan los archivos de esta parte y que ningún archivo define. Sus valores no están en este
' repositorio: cada uno vale el valor vacío de su tipo.
Namespace Global.Core

    Friend Module ConstantesStock
        ' Nombres de base de datos / nivel de cliente con que se compara AppState.CurrentLocale.
        Public ReadOnly PREPARADO As String = String.Empty
        Public ReadOnly IVA12 As String = String.Empty
        Public ReadOnly IVA4 As String = String.Empty
        Public ReadOnly DIFERENCIAR_PAQUETES As String = String.Empty
        Public ReadOnly NIVEL_GERENTE As String = String.Empty
        Public ReadOnly NIVEL_SUPERVISOR As String = String.Empty
        Public ReadOnly NIVEL_AB As String = String.Empty
        Public ReadOnly NIVEL_1 As String = String.Empty
        Public ReadOnly NIVEL_2 As String = String.Empty
        Public ReadOnly NIVEL_BAZAR As String = String.Empty
        Public ReadOnly PUNTO_Y_COMA As String = String.Empty
        Public ReadOnly LIMITE_DECIMALES As Double = 0
        Public ReadOnly CAMBIO_MANUAL As Integer = 0
        ' Primera mitad de la cadena de conexión de Datos.mdb.
        Public ReadOnly _ConexionOleDB As String = String.Empty
        ' Columnas de gridStock que SaveStockRows copia a HistoricoInventarios.
        Public ReadOnly Col_ID_INVENTARIO As String = String.Empty
        Public ReadOnly COL_COD_ARTICULO As String = String.Empty
        Public ReadOnly Col_DEPENDIENTE As String = String.Empty
        Public ReadOnly Col_FECHA As String = String.Empty
        Public ReadOnly Col_ALMACEN As String = String.Empty
        Public ReadOnly Col_UBICACION As String = String.Empty
        Public ReadOnly Col_ENTRADAS As String = String.Empty
        Public ReadOnly Col_VENTAS As String = String.Empty
        Public ReadOnly Col_REGULARIZAC As String = String.Empty
        Public ReadOnly Col_DEVVENTAS As String = String.Empty
        Public ReadOnly Col_INVENTARIOS As String = String.Empty
        Public ReadOnly Col_DEVPROVEEDOR As String = String.Empty
        Public ReadOnly Col_BAJASCONSUMO As String = String.Empty
        ' Columnas de gridInv que SaveInventoryRows copia a ControlInventarios.
        Public ReadOnly ColumnaAlmacen As String = String.Empty
        Public ReadOnly ColumnaFecha As String = String.Empty
        Public ReadOnly ColumnaUnidades As String = String.Empty
        Public ReadOnly ColumnaPrecioBase As String = String.Empty
        Public ReadOnly ColumnaIvaTipo As String = String.Empty
        Public ReadOnly ColumnaUbicacion As String = String.Empty
        Public ReadOnly ColumnaCantidad As String = String.Empty
        Public ReadOnly ColumnaUsuario As String = String.Empty
        Public ReadOnly ColumnaNotasUsuario As String = String.Empty
    End Module

    ' Tipos de movimiento con que frmAviso pide el operario.
    Friend NotInheritable Class TipoAvisos
        Public Const ConItem As Integer = 0
        Public Const SinProducto As Integer = 0
        Public Const InforProducto As Integer = 0
    End Class

End Namespace
