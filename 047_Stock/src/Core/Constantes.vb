' Nombres que usan los archivos de esta parte y que ningún archivo define: los tipos de base de datos y niveles con
' que se compara AppState.CurrentLocale, el separador del buscador, el tipo de movimiento de un cambio manual, la
' cadena de conexión de Datos.mdb, las columnas de las rejillas que se copian a HistoricoInventarios y
' ControlInventarios, y los modos de frmStockBase en que frmAviso pide el operario.
Namespace Global.Core

    Friend Module ConstantesStock
        ' Nombres de base de datos / nivel de cliente con que se compara AppState.CurrentLocale.
        Public ReadOnly PREPARADO As String = "PREPARADO"
        Public ReadOnly IVA12 As String = "IVA12"
        Public ReadOnly IVA4 As String = "IVA4"
        Public ReadOnly DIFERENCIAR_PAQUETES As String = "DIFERENCIAR_PAQUETES"
        Public ReadOnly NIVEL_GERENTE As String = "NIVEL_GERENTE"
        Public ReadOnly NIVEL_SUPERVISOR As String = "NIVEL_SUPERVISOR"
        Public ReadOnly NIVEL_AB As String = "NIVEL_AB"
        Public ReadOnly NIVEL_1 As String = "NIVEL_1"
        Public ReadOnly NIVEL_2 As String = "NIVEL_2"
        Public ReadOnly NIVEL_BAZAR As String = "NIVEL_BAZAR"
        ' Lo que separa el código y el nombre del producto que devuelve el buscador.
        Public ReadOnly PUNTO_Y_COMA As String = ";"
        ' El coste medio de partida, con dos decimales (GetLookupValue lo pone a 0 antes de leerlo).
        Public ReadOnly LIMITE_DECIMALES As Double = 0.01
        ' El tipo de movimiento de un cambio de stock a mano (los de los botones son 1 a 9, el 10 las pérdidas).
        Public ReadOnly CAMBIO_MANUAL As Integer = 11
        ' Primera mitad de la cadena de conexión de Datos.mdb.
        Public ReadOnly _ConexionOleDB As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        ' Columnas de gridStock (las que llena FillMovementsGrid) que SaveStockRows copia a HistoricoInventarios; cada
        ' fila es un movimiento con una sola cantidad, la de su tipo.
        Public ReadOnly Col_ID_INVENTARIO As String = "idMovimiento"
        Public ReadOnly COL_COD_ARTICULO As String = "Producto"
        Public ReadOnly Col_DEPENDIENTE As String = "NomEmpleado"
        Public ReadOnly Col_FECHA As String = "FechaHora"
        Public ReadOnly Col_ALMACEN As String = "Id_Operacion"
        Public ReadOnly Col_UBICACION As String = "Descripcion"
        Public ReadOnly Col_ENTRADAS As String = "Cantidad"
        Public ReadOnly Col_VENTAS As String = "Cantidad"
        Public ReadOnly Col_REGULARIZAC As String = "Cantidad"
        Public ReadOnly Col_DEVVENTAS As String = "Cantidad"
        Public ReadOnly Col_INVENTARIOS As String = "Cantidad"
        Public ReadOnly Col_DEVPROVEEDOR As String = "Cantidad"
        Public ReadOnly Col_BAJASCONSUMO As String = "Cantidad"
        ' Columnas de gridInv que SaveInventoryRows copia a ControlInventarios: las de ControlInventarios.
        Public ReadOnly ColumnaAlmacen As String = "Almacen"
        Public ReadOnly ColumnaFecha As String = "Fecha"
        Public ReadOnly ColumnaUnidades As String = "Unidades"
        Public ReadOnly ColumnaPrecioBase As String = "PrecioBase"
        Public ReadOnly ColumnaIvaTipo As String = "IvaTipo"
        Public ReadOnly ColumnaUbicacion As String = "Ubicacion"
        Public ReadOnly ColumnaCantidad As String = "Cantidad"
        Public ReadOnly ColumnaUsuario As String = "Usuario"
        Public ReadOnly ColumnaNotasUsuario As String = "NotasUsuario"
    End Module

    ' Los modos de frmStockBase (los de consumo interno y su devolución) en que frmAviso pide el operario.
    Friend NotInheritable Class TipoAvisos
        Public Const ConItem As Integer = 2
        Public Const SinProducto As Integer = 4
        Public Const InforProducto As Integer = 7
    End Class

End Namespace
