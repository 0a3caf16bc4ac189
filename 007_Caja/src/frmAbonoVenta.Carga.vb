' Loads the lines of the sale being credited, AppGlobals.CreditedSaleNumber, into grid_Detalles
' and lets the user pick units from them. On load the series and credit table may be switched for
' receipts. Then the header's last-modification number is read into _numUltimaModificacion, and
' only after that are the detail lines fetched, because that fetch compares against it. Clicking a
' line either moves a fixed amount through MoveUnits or stores the row and opens
' frUnidadesDevolucion to ask for a count.
Imports Utilidades.FuncionesBD
Imports Utilidades.FuncionesFechas
Imports Utilidades.FuncionesTexto
Imports Utilidades.FuncionesConversiones
Imports Utilidades.FuncionesGrid
Imports Utilidades.Tablas
Imports FacturacionElectronicaPV
Imports App
Partial Public Class frmAbonoVenta
    Inherits System.Windows.Forms.Form


    Private Sub frmAbonoVenta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        obj_Venta = New Venta(AppGlobals.Database)

        ' _numSerie must be set before the two queries below, which filter on it, and _tablaAbonos
        ' before GetRowBalance reads it.
        If _isBoleta = True Then
            _numSerie = StringTable.GetString(4346)
            _tablaAbonos = StringTable.GetString(4383)
        End If
        ObtenerNumUltimaModificacionVenta()
        ObtenerDatosDetalle(grid_Detalles)
        ' The quantity panel is placed over Label1 with its width; the cell click handler is what
        ' makes it visible.
        frUnidadesDevolucion.Location = Label1.Location
        frUnidadesDevolucion.Width = Label1.Width
    End Sub


    Private Sub ObtenerNumUltimaModificacionVenta()
        Dim sql As String = "SELECT NumUltimaModificacion FROM venta where numserie = '" & _numSerie & "' and num_factura = " & AppGlobals.CreditedSaleNumber
        Dim ds_local_sql As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
        ' If no header row matches, Read returns False and _numUltimaModificacion keeps whatever
        ' value it already had; a NULL column is stored as 0.
        If (ds_local_sql.Read) Then
            _numUltimaModificacion = IIf(IsDBNull(ds_local_sql("NumUltimaModificacion")), 0, ds_local_sql("NumUltimaModificacion"))
        End If

        ds_local_sql.Close()

    End Sub

    Sub ObtenerDatosDetalle(grid As DataGridView)
        ' The two halves of the UNION differ only in the product table joined, so a line is found
        ' whichever table holds its product, and UNION drops identical rows. For employee-type
        ' sales num_paciente becomes 'Prof: ', the employee's name, ' / Pac: ' and the patient
        ' value.
        Dim sql As String = "select cod_menu,tipo_venta,IIf(tipo_venta = '" & tipo_venta_producto_empleado & "',concat(concat('Prof: ',(select nombre from empleados where codigo = Detalle_Venta.CodEmpleado)),' / Pac: ',num_paciente),num_paciente) as num_paciente,impuesto,Detalle_Venta.Coste,Detalle_Venta.MargenComercial,cantidad,pvp,cod_autoriz_tar,num_tarjeta,num_factura,no_cliente,no_empleado,no_caja,cod_fabrica,tienda,cod_producto,precio_anterior,referenciaValeRegalo,pvp_total_linea,precio_recomendado,nombre," & tabla_productos & ".impuesto as tipoImpuesto, codfamilia, presupuesto_primera_modificacion, indice, NumFacturaPack_Consumo,Detalle_Venta.TotalCosteLinea from detalle_venta inner join " & tabla_productos & " on detalle_venta.cod_producto = " & tabla_productos & ".codigo where numserie = '" & _numSerie & "' and num_factura = " & AppGlobals.CreditedSaleNumber & _
                                            " union select cod_menu,tipo_venta,IIf(tipo_venta = '" & tipo_venta_producto_empleado & "',concat(concat('Prof: ',(select nombre from empleados where codigo = Detalle_Venta.CodEmpleado)),' / Pac: ',num_paciente),num_paciente) as num_paciente,impuesto,Detalle_Venta.Coste,Detalle_Venta.MargenComercial,cantidad,pvp,cod_autoriz_tar,num_tarjeta,num_factura,no_cliente,no_empleado,no_caja,cod_fabrica,tienda,cod_producto,precio_anterior,referenciaValeRegalo,pvp_total_linea,precio_recomendado,nombre," & tabla_productos_caja & ".impuesto as tipoImpuesto, codfamilia, presupuesto_primera_modificacion, indice, NumFacturaPack_Consumo,Detalle_Venta.TotalCosteLinea from detalle_venta inner join " & tabla_productos_caja & " on detalle_venta.cod_producto = " & tabla_productos_caja & ".codigo where numserie = '" & _numSerie & "' and num_factura = " & AppGlobals.CreditedSaleNumber

        Dim num_ultima_modificacion_final As Double = _numUltimaModificacion

        Dim num_ultima_modificacion_lineas As Long = obj_Venta.ObtenerNumUltimaModificacion(AppGlobals.Database, AppGlobals.CreditedSaleNumber, num_ultima_modificacion_final)

        ' When ObtenerNumUltimaModificacion returns a line-level number above the header's, the
        ' joined query is replaced by one reading only detalle_venta lines with that number.
        If (num_ultima_modificacion_lineas > _numUltimaModificacion) Then
            sql = "select * from detalle_venta where numserie = '" & _numSerie & "' and num_factura = " & AppGlobals.CreditedSaleNumber & " and numultimamodificacion=" & num_ultima_modificacion_lineas
        End If
        Dim ds_local_sql_conf As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)

        While (ds_local_sql_conf.Read)

            Dim fila As Integer
            fila = grid.Rows.Add

            ' i is the last row's index, taken as the row just added; it is also stored in
            ' indice_item as the row's position at load time.
            Dim i As Integer = grid.Rows.Count - 1
            grid.Rows(i).Cells("CodMenu_item").Value = ds_local_sql_conf("cod_menu")
            ' Service-type lines show the service type, a space and num_paciente; other lines show
            ' num_paciente alone, and employee lines are overwritten further down.
            grid.Rows(i).Cells("tipo_venta_item").Value = IIf(ds_local_sql_conf("tipo_venta") = tipo_venta_producto_servicio, tipo_venta_producto_servicio & " " & ds_local_sql_conf("num_paciente"), ds_local_sql_conf("num_paciente"))
            grid.Rows(i).Cells("impuesto_item").Value = ds_local_sql_conf("impuesto")
            grid.Rows(i).Cells("tipoimpuesto_item").Value = ds_local_sql_conf("tipoImpuesto")
            grid.Rows(i).Cells("Coste_item").Value = ds_local_sql_conf("Coste")
            grid.Rows(i).Cells("MargenComercial_Item").Value = ds_local_sql_conf("MargenComercial")
            grid.Rows(i).Cells("cod_cliente_item").Value = ds_local_sql_conf("no_cliente")
            grid.Rows(i).Cells("cod_producto_item").Value = ds_local_sql_conf("cod_producto")
            grid.Rows(i).Cells("cod_empleado_item").Value = ds_local_sql_conf("no_empleado")
            grid.Rows(i).Cells("codfamilia_item").Value = ds_local_sql_conf("codfamilia")
            grid.Rows(i).Cells("producto_item").Value = ds_local_sql_conf("nombre")
            grid.Rows(i).Cells("codfabrica_item").Value = ds_local_sql_conf("cod_fabrica")
            grid.Rows(i).Cells("cantidad_item").Value = ds_local_sql_conf("cantidad")
            grid.Rows(i).Cells("pvp_unidad_item").Value = ds_local_sql_conf("pvp")
            grid.Rows(i).Cells("servido").Value = True
            grid.Rows(i).Cells("presupuesto_item").Value = ds_local_sql_conf("presupuesto_primera_modificacion")
            grid.Rows(i).Cells("pvp_total_linea_item").Value = ds_local_sql_conf("pvp_total_linea")
            grid.Rows(i).Cells("observaciones_item").Value = ds_local_sql_conf("precio_recomendado")
            grid.Rows(i).Cells("indice_item").Value = i
            ' NULL authorisation codes and pack numbers become empty strings, so later reads of
            ' these cells get text rather than DBNull.
            grid.Rows(i).Cells("observaciones_invisible_item").Value = IIf(IsDBNull(ds_local_sql_conf("cod_autoriz_tar")), "", ds_local_sql_conf("cod_autoriz_tar"))
            grid.Rows(i).Cells("NumFacturaPack_Consumo").Value = IIf(IsDBNull(ds_local_sql_conf("NumFacturaPack_Consumo")), "", ds_local_sql_conf("NumFacturaPack_Consumo"))
            If (ds_local_sql_conf("tipo_venta") = tipo_venta_producto_empleado) Then
                Dim num_aux_descrip As String = ""
                ' Right keeps the last 10 characters of the composed text, so the value compared
                ' is the tail ending in num_paciente; with code P1 and patient ABC it is '/ P1 /
                ' ABC'.
                Dim sql_aux_descrip As String = "select num_paciente from detalle_venta where NumFacturaPack_Consumo = " & Microsoft.VisualBasic.Right(tipo_venta_producto_servicio & " " & ds_local_sql_conf("NumFacturaPack_Consumo") & " / " & ds_local_sql_conf("cod_producto") & " / " & ds_local_sql_conf("num_paciente"), 10)
                Dim ds_local_sql_conf_aux_descrip As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql_aux_descrip)

                While (ds_local_sql_conf_aux_descrip.Read)
                    ' Each match adds num_paciente, then its first four characters, then ' / ';
                    ' patients Ana and Luis give 'AnaAna / LuisLuis / '.
                    num_aux_descrip = num_aux_descrip & ds_local_sql_conf_aux_descrip("num_paciente") & Mid(ds_local_sql_conf_aux_descrip("num_paciente"), 1, 4) & " / "

                End While

                ' The trailing ' / ' is cut off, giving 'AnaAna / LuisLuis'; with no match the
                ' cell is set to an empty string.
                If (num_aux_descrip.Length > 3) Then
                    num_aux_descrip = Mid(num_aux_descrip, 1, num_aux_descrip.Length - 3)
                End If
                grid.Rows(i).Cells("tipo_venta_item").Value = num_aux_descrip
            End If

        End While

        ds_local_sql_conf.Close()

    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' The credited sale number and the dialog result both come from embedded values, so the
        ' caller sees the reset number after the form closes.
        AppGlobals.CreditedSaleNumber = EmbeddedData.ReadInt32(2016)
        DialogResult = CType(EmbeddedData.ReadInt32(2020), DialogResult)
        Close()
    End Sub

    Private Sub grid_Detalles_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Detalles.CellClick
        ' Only rows above an embedded index are handled, and the value read is the column named by
        ' StringTable 3203.
        If e.RowIndex > EmbeddedData.ReadInt32(2024) Then
            Dim fila As Integer = e.RowIndex
            Dim columna As Integer = grid_Detalles.Columns(StringTable.GetString(3203)).Index
            Dim valor As Double = CDbl(grid_Detalles.Rows(fila).Cells(columna).Value)
            ' Below an embedded threshold a fixed amount moves straight into grid_Detalles_abono,
            ' where MoveUnits caps it at GetRowBalance; otherwise _filaSeleccionada keeps the row
            ' for the count typed into txtUnidades.
            If valor < EmbeddedData.ReadDouble(2028) Then
                MoveUnits(grid_Detalles, grid_Detalles_abono, fila, EmbeddedData.ReadDouble(2036))
            Else
                _filaSeleccionada = fila
                frUnidadesDevolucion.Visible = EmbeddedData.ReadInt32(2044) <> 0
                txtUnidades.Focus()
            End If
        End If
    End Sub
End Class
