' Loads the line items of one sale into a grid and counts active sales. ObtenerDatosDetalle reads
' every non-deleted row of vCajaVentas for the sale number and adds one grid row for each, filled
' cell by cell by column name. Product lines then get their description rebuilt from two further
' queries on the same connection. ObtenerCantidadVentasActivas runs a single count query on its
' own.
Imports Utilidades.Varios

Partial Public Class Venta

    ''' <summary>
    ''' The grid must already define every column named below, because each cell is looked up by
    ''' name; rows are appended, so rows already in the grid stay.
    ''' </summary>
    Public Sub ObtenerDatosDetalle(ByVal bd As Utilidades.ConexionBD, ByVal NumVenta As Long, ByVal grid As DataGridView)
        Dim Consulta As String = "SELECT *" &
                                    " FROM vCajaVentas WHERE Num_Venta = " & NumVenta & " AND Estatus<>'ELIMINADO'"
        Dim Reader As DataTableReader = bd.ConsultaBD_DataTableReader(Consulta)
        While Reader.Read
            Dim ind As Integer = grid.Rows.Add()
            Dim nRow As Integer = grid.Rows.Count - 1
            grid.Rows(nRow).Cells("ID_Detalle").Value = Reader("ID_Detalle")
            ' IIf evaluates all of its arguments, so every field it reads is fetched for each row.
            ' Reception service lines show "Recepción +", and ENCARGOS or PACIENTES HOSP lines
            ' whose description contains "Recepci" show "Recepción -".
            grid.Rows(nRow).Cells("descripcion").Value = IIf(
                Reader("Clave_Servicio") = "ADM-RECEPCION", "Recepción +",
                IIf((Reader("Concepto") = "ENCARGOS" Or Reader("Concepto") = "PACIENTES HOSP") And Reader("Descripcion").ToString.Contains("Recepci"),
                "Recepción -", Reader("Descripcion")))
            grid.Rows(nRow).Cells("PorcIVA").Value = Reader("PorcIVA")
            grid.Rows(nRow).Cells("Marca").Value = Reader("Dato6")
            grid.Rows(nRow).Cells("ClaveSAT").Value = Reader("Clave_Unidad_SAT")
            grid.Rows(nRow).Cells("UnidadMed").Value = Reader("Unidad_Servicio")
            grid.Rows(nRow).Cells("NumVenta").Value = NumVenta
            grid.Rows(nRow).Cells("CantidadADescontar").Value = Reader("CantidadADescontar")
            ' A_PagarProd takes Cantidad_Total as read, which can be DBNull, while Importe below
            ' gets 0 in that case.
            grid.Rows(nRow).Cells("A_PagarProd").Value = Reader("Cantidad_Total")
            grid.Rows(nRow).Cells("IdTipoPromocion").Value = Reader("ID_Descuento")
            grid.Rows(nRow).Cells("CP").Value = Reader("CP")
            grid.Rows(nRow).Cells("ClaveProdSAT").Value = Reader("Clave_Prod_Serv_SAT")
            grid.Rows(nRow).Cells("ImporteDescuento").Value = Reader("Descuento_Importe")
            grid.Rows(nRow).Cells("PorcDescuento").Value = Reader("Porcentaje_Descuento")
            grid.Rows(nRow).Cells("DescripcionPromocion").Value = Reader("Descripcion_Promocion")
            grid.Rows(nRow).Cells("Estatus").Value = Reader("Estatus")
            grid.Rows(nRow).Cells("IdCliente").Value = Reader("Id_Cliente")
            grid.Rows(nRow).Cells("IdTipoServicio").Value = Reader("ID_Tipo")
            grid.Rows(nRow).Cells("Grupo").Value = _operatorCode
            grid.Rows(nRow).Cells("Concepto").Value = Reader("Concepto")
            grid.Rows(nRow).Cells("ArticulosId").Value = Reader("ArticulosId")
            grid.Rows(nRow).Cells("Donativo").Value = Reader("PrecioArticulo")
            grid.Rows(nRow).Cells("Tipo").Value = Reader("Tipo")
            grid.Rows(nRow).Cells("PrecioUnitario").Value = Reader("PrecioUnitario")
            grid.Rows(nRow).Cells("Cantidad").Value = Reader("Cantidad")
            grid.Rows(nRow).Cells("IVAImporte").Value = Reader("IVAImporte")
            grid.Rows(nRow).Cells("ISR").Value = Reader("ISR")
            ' Null Dato4 and Cantidad_Total become 0, so later code reading these cells gets a
            ' number.
            If Microsoft.VisualBasic.IsDBNull(Reader("Dato4")) Then
                grid.Rows(nRow).Cells("Dato4").Value = 0
            Else
                grid.Rows(nRow).Cells("Dato4").Value = Reader("Dato4")
            End If
            If Microsoft.VisualBasic.IsDBNull(Reader("Cantidad_Total")) Then
                grid.Rows(nRow).Cells("Importe").Value = 0
            Else
                grid.Rows(nRow).Cells("Importe").Value = Reader("Cantidad_Total")
            End If
            ' For products, the description chosen above is replaced by inventory descriptions
            ' joined to the article content.
            If Reader("Concepto") = "PRODUCTOS" Then
                Dim Des As String = ""
                'Trata de ver si es un articulo que se vende a granel
                Dim Consulta2 As String = "SELECT d.descripcion FROM  cajaventasdetalle cvd join detalleinventarios d on d.Clave_Servicio=cvd.Clave_Servicio WHERE cvd.ID_Detalle=" & Reader("ID_Detalle")
                Dim Reader2 As DataTableReader = bd.ConsultaBD_DataTableReader(Consulta2)
                While Reader2.Read
                    Des &= Reader2("descripcion")
                End While
                Reader2.Close()
                'Trata de ver si es un articulo que NO se vende a granel
                Consulta2 = "SELECT Contenido FROM articulos WHERE UPPER(Clave)=LEFT('" & Replace(Replace(Reader("Clave_Servicio").ToString(), "\", "\\"), "'", "''") & "',length(Clave)) AND ArticulosId=" & Reader("ArticulosId")
                Dim Substr As String = ""
                Reader2 = bd.ConsultaBD_DataTableReader(Consulta2)
                While Reader2.Read
                    ' Only the first 50 characters are kept, and if several articles match, the
                    ' last row read wins.
                    Substr = Mid(Reader2("Contenido"), 1, 50)
                End While
                Reader2.Close()
                Des &= "  " & Substr
                ' Mid is 1-based, so a 10-character Des keeps characters 5 through 10, dropping
                ' the first four. Strings of five characters or fewer are kept whole.
                If Des.Length > 5 Then Des = Mid(Des, 5, Des.Length - 4)
                grid.Rows(nRow).Cells("descripcion").Value = Des
            End If

        End While
        Reader.Close()
    End Sub
    ''' <summary>
    ''' Counts headers with Estatus 'Activo' and ID_Cliente other than 1. When NumCaja is 0, headers
    ''' with Id_Caja 0 are also left out. Returns 0 if the query yields no row.
    ''' </summary>
    Public Function ObtenerCantidadVentasActivas(ByVal bd As Utilidades.ConexionBD) As Integer
        Dim Cant As Integer = 0
        Dim Consulta As String = "SELECT COUNT(*) as Cant FROM cajaVentasEnc WHERE Estatus='Activo'"
        If NumCaja = 0 Then Consulta &= " AND Id_Caja<>0 "
        Consulta &= " AND ID_Cliente<>1"
        Dim consult As DataTableReader = bd.ConsultaBD_DataTableReader(Consulta)
        If consult.Read Then Cant = consult("Cant")
        consult.Close()
        Return Cant
    End Function

End Class
