' Archives lines of a temporary invoice into a table of deleted items and records each removal in
' the sales change log. If the sale has already been closed elsewhere, it also raises incidents.
' If a removed line is an order, it restores that order's pickup data. The grid-row overload reads
' the four line keys from a row and passes them to the main routine, which does all the work
' inside one reader loop.
Imports System.Data.SqlClient
Imports Utilidades.ConstMSG
Imports PanelTactil.controlProductos
Imports Utilidades.Imp_Ticket
Imports Caja.ManejoProductos
Imports ServicioCorreos.EnviarEmail
Imports System.Net.Mail
Imports Empleados.DatosEmpleado
Imports Caja.Ventas
Imports Mascotas.Mascota
Imports Caja.Encargo

Partial Public Class Venta


#Region "Insert Update Ventas"
#Region "Anular Producto/Servicio/Bono de venta temporal en BD"

    ''' <summary>
    ''' With codigo left at -1 every line of invoice NumFactura is processed. Any codigo of zero or
    ''' more switches to a single-line filter that also compares codEmp and linea, so callers must
    ''' pass all four keys together.
    ''' </summary>
    Public Sub AnularDetalle_Factura_Temp(bd As Utilidades.ConexionBD, NumFactura As Long, Optional codigo As Long = -1, Optional tipo_item As String = "", Optional codEmp As Long = -1, Optional linea As Integer = -1)

        Dim where_cond As String
        Dim instruc As String

        ' where_cond starts with the WHERE keyword, so it can be appended straight after the table
        ' name in the SELECT below.
        where_cond = ConstSQL.where & "Fact_Num=" & NumFactura

        If codigo > -1 Then
            ' Only tipo_item is quoted, with its single quotes doubled. The three numeric keys are
            ' concatenated as they are.
            where_cond = String.Concat(New String() {where_cond, ConstSQL._and, "RefProd = ", codigo, ConstSQL._and, "Tipo_Item = '", Replace(tipo_item, "'", "''"), "'", ConstSQL._and, "Cod_Empleado = ", codEmp, ConstSQL._and, "Linea = ", linea})
        End If

        ' The reader comes back already loaded, and each matching row produces one archive
        ' statement, one log entry and possibly incidents and order updates.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(ConstSQL.select & "*" & ConstSQL.from & "Facturas_Clientes_Temp" & where_cond)

        While dtr.Read

            ' Text columns go through TextoLiteralSql while numeric columns are written raw;
            ' esHamster becomes 1 or 0. The statement is not executed here: it is extended below
            ' and passed to Insert_BD_Local as the log record.
            instruc = ConstSQL.insert_into & "Facturas_Clientes_Temp_X_Eliminados(Fecha,Almacen,Fact_Num,RefProd,Codigo,Descrip,Precio,Unidades,Total,Cod_Empleado,Dto,iva,PVP_Final,strDatosClienteEncargo,recargo_equiv,cantTotalComsumida,beneficioProducto,Tipo_Item,PrecioCompra,Linea,Id_GrupoCaja,esHamster)" & "VALUES(" & ConstSQL.quote & TextoLiteralSql(dtr("Fecha")) & ConstSQL.quote & ConstSQL.scoma & ConstSQL.quote & TextoLiteralSql(dtr("Almacen")) & ConstSQL.quote & ConstSQL.scoma & dtr("Fact_Num") & ConstSQL.scoma & dtr("RefProd") & ConstSQL.scoma & ConstSQL.quote & TextoLiteralSql(dtr("Codigo")) & ConstSQL.quote & ConstSQL.scoma & ConstSQL.quote & TextoLiteralSql(dtr("Descrip")) & ConstSQL.quote & ConstSQL.scoma & dtr("Precio") & ConstSQL.scoma & dtr("Unidades") & ConstSQL.scoma & dtr("Total") & ConstSQL.scoma & dtr("Cod_Empleado") & ConstSQL.scoma & dtr("Dto") & ConstSQL.scoma & dtr("iva") & ConstSQL.scoma & dtr("PVP_Final") & ConstSQL.scoma & ConstSQL.quote & TextoLiteralSql(dtr("strDatosClienteEncargo")) & ConstSQL.quote & ConstSQL.scoma & dtr("recargo_equiv") & ConstSQL.scoma & dtr("cantTotalComsumida") & ConstSQL.scoma & dtr("beneficioProducto") & ConstSQL.scoma & ConstSQL.quote & TextoLiteralSql(dtr("Tipo_Item")) & ConstSQL.quote & ConstSQL.scoma & dtr("PrecioCompra") & ConstSQL.scoma & dtr("Linea") & ConstSQL.scoma & dtr("Id_GrupoCaja") & ConstSQL.scoma & IIf(dtr("esHamster"), 1, 0) & ")"

            ' DBNull becomes an empty string so that cargar_DatosCliente below always receives a
            ' String.
            Dim datos_cliente_encargo As String = IIf(IsDBNull(dtr("strDatosClienteEncargo")), "", dtr("strDatosClienteEncargo"))

            'Registro lo que se iba a añadir:
            Dim descripcion As String = dtr("Tipo_Item") & ConstSQL.txtPalo & dtr("Fecha") & ConstSQL.txtPalo & "Cod. " & dtr("RefProd") & ". " & dtr("Descrip") & ConstSQL.txtPalo & dtr("Unidades") & " unidades. Encargo: " & dtr("strDatosClienteEncargo") & ConstSQL.txtPalo & aCodigoBarrasEmpleado(dtr("Cod_Empleado")) & ConstSQL.txtPalo & "PVP Final: " & dtr("PVP_Final") & ConstSQL.txtPalo & "Dto: " & dtr("Dto") & ConstSQL.txtPalo & "IVA: " & dtr("iva") & ConstSQL.txtPalo & "Recargo Equiv: " & dtr("recargo_equiv") & ConstSQL.txtPalo & "Tot.Consumido: " & dtr("cantTotalComsumida") & ConstSQL.txtPalo & "Benef. Prod: " & dtr("beneficioProducto") & ConstSQL.txtPalo & "Fact Num: " & dtr("Fact_Num") & ConstSQL.txtPalo & "Esta venta se añadió en paralelo, en otra caja, y ya está finalizada, transferida a BD Central.Venta Cerrada"
            ' The current date and time are appended after ConstSQL.aLog so that each log
            ' description carries when the removal happened.
            Dim fecha = DateTime.Now.ToShortDateString
            Dim hora = DateTime.Now.ToShortTimeString
            descripcion = descripcion & ConstSQL.aLog & fecha & ConstSQL.txtPalo & hora

            'Comprobar si la venta se ha transferido, se usa para las incidencias, si es cerrar caja o no.
            Dim num_factura As Long

            ' num_factura is the value shown in the incident titles. The appended suffix tells the
            ' log reader whether the central database still holds the line.
            If VentaYaCerrada(bd, NumFactura, num_factura) Then
                instruc = instruc & " //Venta NO anulada en BD Central"
                ' Every removed line of a closed sale raises a sales incident, which carries the
                ' line's type, date, code and description.
                bd.GenerarIncidencia(ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo, ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo & num_factura, "", "", ConstSQL.VentasCentral, ManejoProductos.Incidencia.Ventas_cerradas_venta, ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo & num_factura & ConstSQL.titulo2 & dtr("Tipo_Item") & ConstSQL.txtPalo & dtr("Fecha") & ConstSQL.txtPalo & "Cod. " & dtr("RefProd") & ". " & dtr("Descrip"))
                ' Products and serial-number items also raise a second incident for the reports
                ' side; other item types get only the sales one.
                If dtr("Tipo_Item") = ConstSQL.producto_tipo_item Or dtr("Tipo_Item") = ConstSQL.noSerieTipoItem Then
                    bd.GenerarIncidencia(ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo, ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo & num_factura, "", "", ConstSQL.InformesCentral, ManejoProductos.Incidencia.Ventas_cerradas_producto, ConstSQL.lErrorLevel_Anular_Producto_Servicio_venta_cerrada_en_paralelo_titulo & num_factura & ConstSQL.titulo2 & dtr("Tipo_Item") & ConstSQL.txtPalo & dtr("Fecha") & ConstSQL.txtPalo & "Cod. " & dtr("RefProd") & ". " & dtr("Descrip"))
                End If
            Else
                'No se ha transferido, por tanto no es necesario hacer nada más.
                instruc = instruc & ConstSQL.venta_no_transferida
            End If

            'Insertar el registro en el log de modificaciones
            bd.Insert_BD_Local(ConstSQL.LogModificacionesVentas, instruc, descripcion, IIf(dtr("Tipo_Item") = ConstSQL.vale_tipo_item, 1, 0), ConstSQL.vacio)

            ' Si se trata de un encargo, se restaura la fecha de recogida y su lugar
            If dtr("Descrip") = ConstSQL.descrip_encargo Then
                Dim donde_recogen As String = ConstSQL.donde_recogen_casa
                ' For the first order type the store and order Id come from the parsed customer
                ' data. The RIOJA store maps to the department-heads pickup point and any other
                ' store to the other point.
                Dim ecc As New Encargo(Encargo.tipo.encargo2)
                ecc.cargar_DatosCliente(datos_cliente_encargo)
                If ecc.nombreTienda = Encargo.nomTdas(Encargo.Tiendas.RIOJA) Then
                    donde_recogen = ConstSQL.donde_recogen_jefes_depta
                Else
                    donde_recogen = ConstSQL.donde_recogen_herrera
                End If

                ' The matched order is marked as not expiring and its pickup place is reset,
                ' undoing what the sale had changed.
                bd.Update_BD_Local(ConstSQL.TBEncargos, ConstSQL.whereId & "=" & ecc.Id,
                                   ConstSQL.vacio, True,
                                   ConstSQL.encargo_noExpirar & ConstSQL.scoma & ConstSQL.donde_recogen & ConstSQL.igual & donde_recogen, True, ConstSQL.vacio, ConstSQL.vacio, ConstSQL.vacio, 0)

            ElseIf dtr("Descrip") = ConstSQL.descrip_encargo2 Then

                ' The second order type decides the store from the line's Almacen column instead
                ' of parsing customer data.
                Dim donde_recogen As String = If(dtr("Almacen") = ConstSQL.cTiendaRioja, ConstSQL.donde_recogen_jefes_depta, ConstSQL.donde_recogen_herrera)

                'Primero veo cuál fue el ultimo encargo finalizado
                Dim ultimoIdEncargo As String = ConstSQL.cultimoIdEncargoFinEnLineaProd(dtr("Fact_Num"), dtr("Linea"), dtr("Almacen"), ConstSQL.encargo_estado_DEVUELTO_CAJA)

                ' The target Id comes from a query for the latest order finished on this invoice
                ' line in the returned-to-till state.
                bd.Update_BD_Local(ConstSQL.TBEncargos, ConstSQL.whereId & "=" & ultimoIdEncargo,
                                    ConstSQL.vacio, True,
                                       ConstSQL.encargo_noExpirar & ConstSQL.scoma & ConstSQL.donde_recogen & ConstSQL.igual & donde_recogen, True, ConstSQL.vacio, ConstSQL.vacio, ConstSQL.vacio, 0)
            End If

        End While

        ' The reader is closed only after every row has been archived and logged.
        dtr.Close()

    End Sub

    ''' <summary>
    ''' The grid row must hold numeric id, employee and line cells; CLng and CInt throw if those
    ''' cells are empty or non-numeric.
    ''' </summary>
    Public Sub AnularDetalle_Factura_Temp(bd As Utilidades.ConexionBD, numFactura As Long, fila As DataGridViewRow)

        AnularDetalle_Factura_Temp(bd, numFactura, CLng(fila.Cells(ConstSQL.Cids).Value), CStr(fila.Cells(ConstSQL.CTipoItem).Value), CLng(fila.Cells(ConstSQL.CColCodEmp).Value), CInt(fila.Cells(ConstSQL.CColLinea).Value))

    End Sub

    ''' <summary>
    ''' Makes a value safe to embed between single quotes. Nothing or DBNull gives "", and it's
    ''' becomes it''s.
    ''' </summary>
    Private Shared Function TextoLiteralSql(valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return CStr(valor).Replace("'", "''")
    End Function
#End Region


#End Region

End Class
