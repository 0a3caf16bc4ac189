' Fills the client history form's consumption grid from the database and prepares the form when it
' loads. ReloadConsumption clears the grid and appends three blocks in this order: invoice detail
' lines, then tickets through LoadConsumption, then invoices that have no detail lines. Each block
' is sorted by date on its own, and all three are limited to the cldDesde–cldHasta range. Row
' colour tells the blocks apart: default for detail lines, light yellow for tickets, and yellow
' for invoices without lines. On load, TieneDobleNumeracion has to run first, because it sets
' _hasDoubleNumbering and _hasTickets, which the layout and ReloadConsumption read.
Imports Utilidades
Imports Utilidades.Cadenas
Imports App.Reports
Imports VB = Microsoft.VisualBasic
Partial Public Class frmHistorial
    Inherits System.Windows.Forms.Form

    '######### Variables para los objetos visuales #########

    '######### Variables que guardan los parametros de entrada #########

    Private Sub LoadConsumption(ByVal TicketsBorrados As Boolean)

        Dim Sql As String
        Dim Reader_Tickets As DataTableReader
        Dim RowAct As Integer
        Dim ClienteTick As String

        ' The base ticket query carries a <COD_CLIE> placeholder that is replaced with the current
        ' client id, and the filters below are appended to it.
        Sql = Replace(SqlCargaTicketsHistorial, "<COD_CLIE>", _clientId)
        Sql &= " And ServiciosEmitidos=0 And SimpleServicio = 0"
        ' Both bounds are inclusive and compare fecha_hora converted to smalldatetime against the
        ' calendar values formatted with _dateFormat.
        Sql &= " and convert(smalldatetime,th.fecha_hora) >= '" & Format(cldDesde.Value, _dateFormat) & "'"
        Sql &= " and convert(smalldatetime,th.fecha_hora) <= '" & Format(cldHasta.Value, _dateFormat) & "'"
        'Si no llenamos el grid entonces mostramos  tickets borrados
        Sql &= " and borrado = " & TicketsBorrados
        Sql &= " ORDER BY convert(smalldatetime,th.fecha_hora)"

        Reader_Tickets = Me._database.ConsultaBD_DataTableReader(Sql)

        Do While Reader_Tickets.Read

            'Añadimos fila al grid de Consumo
            RowAct = gridConsumo.Rows.Add()

            ' A null client name is replaced by a fixed marker text, and that marker alone decides
            ' the sign of the units below.
            ClienteTick = IIf(IsDBNull(Reader_Tickets.Item(FichaCli_Tickets.NOMBRE_APELLIDOS)), "Sentido de la vista", Reader_Tickets.Item(FichaCli_Tickets.NOMBRE_APELLIDOS))

            gridConsumo.Rows(RowAct).Cells(Historial.PROVEEDOR).Value = Reader_Tickets.Item(FichaEmpleados.PROVEEDOR)
            gridConsumo.Rows(RowAct).Cells(Historial.IDENTIFICADOR).Value = Reader_Tickets.Item(FichaServiciosEnRegalos.CODIGO_TABLA)
            gridConsumo.Rows(RowAct).Cells(Historial.FECHA).Value = Format(Reader_Tickets.Item(FichaTickets.FECHA), MascaraFechaFormato)
            gridConsumo.Rows(RowAct).Cells(Historial.DETALLE).Value = Reader_Tickets.Item(FichaTickets.DESCRIPCION)
            gridConsumo.Rows(RowAct).Cells(Historial.PROFESIONAL).Value = Reader_Tickets.Item(FichaTickets.TRABAJADOR)
            ' Rows whose name was null keep their units as stored; rows with a name get them
            ' negated, so 2 units shows as -2.
            If ClienteTick = "Sentido de la vista" Then
                gridConsumo.Rows(RowAct).Cells(Historial.UNIDADES).Value = Reader_Tickets.Item(FichaTickets.UNIDADES)
            Else
                gridConsumo.Rows(RowAct).Cells(Historial.UNIDADES).Value = -Reader_Tickets.Item(FichaTickets.UNIDADES)
            End If
            gridConsumo.Rows(RowAct).Cells(Historial.IMPORTE).Value = Reader_Tickets.Item(FichaTickets.IMPORTE)
            gridConsumo.Rows(RowAct).Cells(Historial.COMPARTIDO).Value = Reader_Tickets.Item(FichaTickets.SERVICIO_COMPARTIDO)
            gridConsumo.Rows(RowAct).Cells(Historial.DEPARTAMENTO).Value = Reader_Tickets.Item(FichaServicios.DEPARTAMENTO)
            gridConsumo.Rows(RowAct).Cells(Historial.PRODUCTO_ORIGINAL).Value = Reader_Tickets.Item(FichaVentas_TPV.CODIGO)

            ' Light yellow marks ticket rows, separating them from invoice detail rows (default
            ' colour) and invoices without lines (yellow).
            gridConsumo.Rows(RowAct).DefaultCellStyle.BackColor = Color.LightYellow

        Loop

        Reader_Tickets.Close()


    End Sub


    Private Sub ReloadConsumption()

        ' The grid is rebuilt from scratch, so old rows are cleared only when there are any, and
        ' the invoice number column is shown only with double numbering.
        _isCajaView = False

        Dim Sql As String = ""
        Dim Sql_Prof As String = ""
        Dim readerConsumosFactura As DataTableReader
        Dim RowConsumoFactAct As Integer
        Dim iI As Integer

        If gridConsumo.Rows.Count > 0 Then
            gridConsumo.Rows.Clear()
        End If

        gridConsumo.Columns(Historial.NUMERO_FACTURA).Visible = Me._hasDoubleNumbering

        ' The inner join keeps only invoices with detail lines. Invoices without them are loaded
        ' further down as their own block.
        Sql = "select f.*, iif(isnull(idCab),0,importe) as Importe, iif(isnull(idCab),0,cantidad) as cantidad,  iif(isnull(idCab),0,IVA) as iva, f.fecha as F,cPrimNumFACT from " & NOMBRE_TABLA_FACTURAS & " f "
        Sql &= " inner join detFacts d on d.idCab  = " & FacturasVentas.CODIGO & NOMBRE_TABLA_FACTURAS
        Sql &= " where " & FacturasVentas.COD_CLIENTE & "=" & Me._clientId
        Sql &= " and f.borrado = 0 and " & Facturas.ESTADO_FACTURA & " <> 3"
        Sql &= " and f.fecha >= '" & Format(cldDesde.Value, _dateFormat) & "'"
        Sql &= " and f.fecha <= '" & Format(cldHasta.Value, _dateFormat) & "'"
        Sql &= " ORDER BY f.FECHA"

        ' Because of the inner join, each detail line is its own row. An invoice with three lines
        ' gives three rows with the same identifier, each with its own Cantidad and Importe
        ' aliases.
        readerConsumosFactura = Me._database.ConsultaBD_DataTableReader(Sql)

        Dim Empleado As String

        Do While readerConsumosFactura.Read


            'Añadimos fila al grid de Consumo
            RowConsumoFactAct = gridConsumo.Rows.Add()

            ' Invoices have no supplier, so that cell is left blank rather than read from the row.
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.PROVEEDOR).Value = ""
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.IDENTIFICADOR).Value = readerConsumosFactura.Item(FacturasVentas.CODIGO & NOMBRE_TABLA_FACTURAS)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.FECHA).Value = Format(readerConsumosFactura.Item(FacturasVentas.FECHA), MascaraFechaFormato)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.DETALLE).Value = readerConsumosFactura.Item(FacturasVentas.CONCEPTO)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.PROFESIONAL).Value = readerConsumosFactura.Item(FichaTickets.TRABAJADOR)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.UNIDADES).Value = readerConsumosFactura.Item("Cantidad")
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.IMPORTE).Value = readerConsumosFactura.Item("Importe")
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.COMPARTIDO).Value = readerConsumosFactura.Item(FacturasVentas.SERVICIO_COMPARTIDO)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.DEPARTAMENTO).Value = readerConsumosFactura.Item(FacturasVentas.DPTO_CLIENTE)
            gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.PRODUCTO_ORIGINAL).Value = readerConsumosFactura.Item(FichaVentas_TPV.CODIGO)


            ' When the database name contains any of these codes, the employees returned for the
            ' invoice's shared sale replace the worker read from the invoice. An empty result
            ' keeps the original value.
            If _databaseName.Contains(COD_FICHA_AGENDA) Or
                     _databaseName.Contains(COD_FICHA_VENTAS) Or
                     _databaseName.Contains(COD_FICHA_VENTAS_TPV) Or
                     _databaseName.Contains(COD_FICHA_OBJETIVOS) Or
                     _databaseName.Contains(COD_FICHA_AUDITORIA) Then


                Empleado = ObtenerEmpleadosVentasCompartidas(_database, readerConsumosFactura.Item(FacturasVentas.CODIGO & NOMBRE_TABLA_FACTURAS), True)

                If Empleado.Length > 0 Then
                    gridConsumo.Rows(RowConsumoFactAct).Cells(Historial.PROFESIONAL).Value = Empleado
                End If

            End If

        Loop

        readerConsumosFactura.Close()

        ' Tickets are placed between the two invoice blocks. _hasTickets chooses whether the
        ' ticket query matches deleted or non-deleted tickets.
        Me.LoadConsumption(Me._hasTickets)

        'cargar los facturas que no tienen conceptos asociados.



        '====================================================================
        '============FACTURAS QUE NO TIENEN CONCEPTOS
        '====================================================================

        Sql = "select f.*, 0.00 as Importe, 0.00 as Cantidad, f.Iva, f.Fecha as F from " & NOMBRE_TABLA_FACTURAS & " f "
        ' Only non-deleted, non-cancelled invoices in range without detail lines get a row here,
        ' with zero amount and quantity.
        Sql &= " where f." & FacturasVentas.COD_CLIENTE & "=" & Me._clientId
        ' Invoice state 3 is excluded here too, so both invoice blocks use the same state,
        ' deletion and date filters.
        Sql &= " and " & Facturas.ESTADO_FACTURA & " <> 3"
        ' This is the complement of the inner join above, so each invoice in range lands in
        ' exactly one of the two blocks. Amount and quantity come from the 0.00 literals.
        Sql &= " and not exists (select 1 from detFacts d where d.idCab = f." & FacturasVentas.CODIGO & NOMBRE_TABLA_FACTURAS & ")"

        Sql &= " and f.borrado = 0 "

        Sql &= " and f.fecha >= '" & Format(cldDesde.Value, _dateFormat) & "'"
        Sql &= " and f.fecha <= '" & Format(cldHasta.Value, _dateFormat) & "'"

        ' F is the alias of f.Fecha from the select list.
        Sql &= " ORDER BY F"

        readerConsumosFactura = Me._database.ConsultaBD_DataTableReader(Sql)

        Do While readerConsumosFactura.Read
            'Añadimos fila al grid de Consumo

            iI = gridConsumo.Rows.Add()

            gridConsumo.Rows(iI).Cells(Historial.PROVEEDOR).Value = ""
            gridConsumo.Rows(iI).Cells(Historial.IDENTIFICADOR).Value = readerConsumosFactura.Item(FacturasVentas.CODIGO & NOMBRE_TABLA_FACTURAS)
            gridConsumo.Rows(iI).Cells(Historial.FECHA).Value = Format(readerConsumosFactura.Item(FacturasVentas.FECHA), MascaraFechaFormato)
            gridConsumo.Rows(iI).Cells(Historial.DETALLE).Value = readerConsumosFactura.Item(FacturasVentas.CONCEPTO)
            gridConsumo.Rows(iI).Cells(Historial.PROFESIONAL).Value = readerConsumosFactura.Item(FichaTickets.TRABAJADOR)
            gridConsumo.Rows(iI).Cells(Historial.UNIDADES).Value = readerConsumosFactura.Item("Cantidad")
            gridConsumo.Rows(iI).Cells(Historial.IMPORTE).Value = readerConsumosFactura.Item("Importe")
            gridConsumo.Rows(iI).Cells(Historial.DEPARTAMENTO).Value = readerConsumosFactura.Item(FacturasVentas.DPTO_CLIENTE)
            gridConsumo.Rows(iI).Cells(Historial.PRODUCTO_ORIGINAL).Value = readerConsumosFactura.Item(FichaVentas_TPV.CODIGO)


            ' Plain yellow flags invoices with no detail lines, which always show zero units and
            ' amount.
            gridConsumo.Rows(iI).DefaultCellStyle.BackColor = Color.Yellow

        Loop

        readerConsumosFactura.Close()

    End Sub


    Private Sub HandleFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 1 - Obtenemos si tiene doble numeracion y si esta visualizado
        Me.TieneDobleNumeracion()

        ' The consumption panel takes the place of the observations frame.
        PanelConsumo.Location = frObservaciones.Location

        ' With double numbering but no tickets, there is nothing to switch between. The grid fills
        ' the whole panel and both toggle buttons are hidden.
        If Me._hasDoubleNumbering And Not Me._hasTickets Then

            gridConsumo.Left = 0
            gridConsumo.Top = 0
            gridConsumo.Size = PanelConsumo.Size

            cmdFacturas.Visible = False

            cmdTickets.Visible = False


        End If

        DataHelpers.SetPanelVisibilityByText(_databaseName, Frame4)

        ' 3 - Datos ventana
        Me.ConfigurarBotones()
        ' ObtenerDecimales runs after button and ticket setup. It only sets NumDecimales and does
        ' not touch the grid.
        Me.LoadTicketSettings()

        ' 4 - Obtenemos los decimales
        Me.ObtenerDecimales()

        cmd_Observaciones.BackColor = _colorizer.ObtenerColor_Foco


    End Sub

    Public Sub TieneDobleNumeracion()

        Dim readerNumFacturas As DataTableReader

        'Si no tiene doble numeracion la ventana no se mostrara
        readerNumFacturas = Me._database.ConsultaBD_DataTableReader(FichaFacturasSinCobro.SQL_NUM_FACTURAS_SINCOBRO)
        If readerNumFacturas.Read Then
            ' Double numbering is on whenever the version value is non-zero. If the query returns
            ' no row, the flag keeps its previous value.
            Me._hasDoubleNumbering = readerNumFacturas(FichaFacturasSinCobro.VERSION) <> 0
        End If
        readerNumFacturas.Close()

        'si tiene doble numeracion comprobamos si esta visualizado
        readerNumFacturas = Me._database.ConsultaBD_DataTableReader(SqlObtenerLDInicialSinCobro)
        If readerNumFacturas.Read Then

            ' A null configuration value leaves _numberingValue and _hasTickets unchanged.
            If Not IsDBNull(readerNumFacturas.Item(Config.VALOR)) Then

                Me._numberingValue = readerNumFacturas.Item(Config.VALOR)

                ' Only the Gesc0 and Gesc2 billing types turn tickets on and relabel the tickets
                ' button. Nothing here ever sets _hasTickets back to False.
                If CType(Me._numberingValue, TipoFacturador) = TipoFacturador.Gesc0 Or
                   CType(Me._numberingValue, TipoFacturador) = TipoFacturador.Gesc2 Then
                    Me._hasTickets = True
                    cmdTickets.Text = GesClinicasAbs_FACTURAS_SINCOBRO
                End If

            End If

        End If
        readerNumFacturas.Close()

    End Sub

    Public Sub ObtenerDecimales()

        Dim readerDecimales As DataTableReader

        readerDecimales = Me._database.ConsultaBD_DataTableReader(SqlObtenerNumDecimales)
        If readerDecimales.Read Then
            ' A null setting falls back to CAMPO_DEFAULT_DECIMALES_TPV. When no row is returned,
            ' NumDecimales is not assigned at all.
            Me.NumDecimales = IIf(IsDBNull(readerDecimales.Item(Config.VALOR)), CAMPO_DEFAULT_DECIMALES_TPV, readerDecimales.Item(Config.VALOR))
        End If
        readerDecimales.Close()
    End Sub

End Class
