Imports System.Data.OleDb

' Constantes y piezas que usan las fichas de producto por sector (elaborados, libros, textil) y que
' ningún archivo define. Sus valores salen de cómo los usan esas fichas.
Friend Module ConstantesSectores

    ' Tabla de artículos de los elaborados, separador de los pares campo='valor' y valores por defecto.
    Friend Const c_Tabla_Productos As String = "Articulos"
    Friend Const c_SeparadorSQL As String = ","
    Friend Const txtTituloStockMin As String = "0"
    Friend Const valorPorDefecto As Integer = 0
    Friend Const c_ACTUAL As Integer = 0
    Friend Const c_VACIO As Integer = 0
    ' Sin base central ni incidencias: la grabación es solo local. La base común de las empresas, que solo
    ' se nombra en modo central, es Comun.accdb en la carpeta Empresa.
    Friend Const ConexionModoCentral As Boolean = False
    Friend Const rutaEmpresaComun As String = "Empresa\"
    Friend Const c_BD_COMUN As String = "Comun.accdb"
    ' guardar_datos devuelve modoUPDATE cuando ha grabado.
    Friend Const modoINSERT As Boolean = False
    Friend Const modoUPDATE As Boolean = True
    ' Tipo de licencia Multi-TPV: la de pago, que se comprueba por fechas; es el tipo 1, el que la ficha de
    ' talla y color comprueba por fechas y el único con el que deja borrar.
    Friend Const tipoLicenciaCometaMultiTPV As Integer = 1

    ' Libros: "todos" en los filtros, la carpeta y extensión de los manuales, el estado de edición.
    Friend Const CodigoTodas As String = "Todos"
    Friend Const RUTA_MANUALES As String = "\Ayuda\"
    Friend Const REFERENCIA_MANUAL_USUARIO As String = ".pdf"
    Friend Const LibroTemporal As String = "MODIFICAR"
    ' Al borrar un libro se recarga la lista de Productos, la misma que cargan Load y guardar_datos: estos
    ' tres ocupan los indicadores de panadería, papelería y libro de cargarGridProductos, que van apagados.
    Friend Const ActualizarCoste As Boolean = False
    Friend Const ActualizarPVP As Boolean = False
    Friend Const ActualizarStock As Boolean = False

    ''' <summary>Un par campo='valor' seguido del separador, como los demás trozos del SET.</summary>
    Friend Function campo(ByVal nombre As String, ByVal valor As Object) As String
        Return nombre & "='" & Replace(CStr(valor), "'", "''") & "'" & c_SeparadorSQL
    End Function

End Module

''' <summary>Los estados de edición de una ficha; SaveProduct graba según ellos.</summary>
Friend NotInheritable Class Estados
    Public Const Cambiando As String = "MODIFICAR"
End Class

''' <summary>Colores de los botones de los paneles táctiles (ObtenerColorPorValor).</summary>
Friend Enum Colores
    Azul_Pastel
    Crudo
    CrudoOscuro
    Naranja
    Rosa_Palo
End Enum

Namespace Global.TypeAccess

    ''' <summary>La ficha vacía (Nothing) que queda como instancia al cerrar.</summary>
    Friend NotInheritable Class ElaboratedProductFormHolder
        Public Shared ReadOnly Property ElaboratedProductForm As Productos.frm_ProdElaborado = Nothing
    End Class

    Friend NotInheritable Class BookProductFormHolder
        Public Shared ReadOnly Property BookProductForm As Productos.frm_ProductoLibro = Nothing
    End Class

    Friend NotInheritable Class ImageHolder
        Public Shared ReadOnly Property Image As System.Drawing.Image = Nothing
    End Class

End Namespace

''' <summary>Cómo se vende un producto: por unidades o por peso (columna Tipo).</summary>
Friend Enum TiposProductos
    Unidades = 0
    Peso = 1
End Enum
