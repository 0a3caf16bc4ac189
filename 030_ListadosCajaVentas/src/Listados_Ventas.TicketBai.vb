' Builds the sales listing and the accounting summary report. Each public method copies this
' object's connections and display settings into a new Listados_Ventas and sets its date range and
' shop. It starts that object's parameterless method of the same name on a worker thread and shows
' a wait form until the thread ends. It then calls MostrarReport. The sales loader empties
' Listado_Informes and reloads it from orders, invoices and archived invoices in the range. It
' then stamps company, shop and dates on every row.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Threading
Imports CL = Utilidades
Imports Listados_Caja_Ventas_Tpv

#End Region
Partial Public Class Listados_Ventas

#Region "Propiedades"


#End Region

#Region "Métodos"

#Region "Ventas TIcket Bai"

    ''' <summary>
    ''' Crear Informe de Ventas basado en Informe de Pedidos
    ''' </summary>
    ''' <param name="desde"></param>
    ''' <param name="hasta"></param>
    ''' <param name="List_Completo"></param>
    ''' <param name="tiendaSel"></param>
    ''' <remarks></remarks>
    Public Sub CrearListadoVentasTicketBai(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String)

        ' The worker runs on this separate instance, so Desde, Hasta, List_Completo and tiendaSel
        ' must be set on it before the thread starts, because the loader reads its own fields.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera,
                                           colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel


        ' ThreadStart takes no arguments, so AddressOf resolves to the private parameterless
        ' overload, not to this public method.
        mThreadCarga = New Thread(New ThreadStart(AddressOf mCargarDatos.CrearListadoVentasTicketBai))
        mThreadCarga.Start()

        Dim esp As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        esp.Show()
        Dim Carga As Boolean = True
        ' The loop checks IsAlive and calls DoEvents on each pass. When the thread has ended, the
        ' wait form is closed and the loop exits, so MostrarReport only runs after the table has
        ' been written.
        Do
            Carga = mThreadCarga.IsAlive
            Application.DoEvents() 'DoEvents procesa los demás eventos que tenga la aplicación, en este caso no dejará caer el hilo.
            If Carga = False Then
                esp.Cerrar()
            End If
        Loop While Carga = True

        'Crear listado
        MostrarReport("Listado_Ventas", "")

    End Sub
    ''' <summary>
    ''' Crear Informe de Ventas
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CrearListadoVentasTicketBai()

        Dim sql As String = ""
        Dim dt As DataTableReader
        Dim ventas As Double = 0
        Dim cobrosContado As Double = 0
        Dim cobrosCredito As Double = 0
        Dim cobrosPendientes As Double = 0
        Dim VentasCredito As Double = 0

        Dim entra As Boolean = False

        'Vaciar tabla para hacer el nuevo listado
        Dim id_listado_vaciar As Integer = bdInformes.GrabacionBD("DELETE * from Listado_Informes")

        ' The table is filled after the delete, so it starts with the Listado_Informes columns and
        ' no rows. GetInsertCommand(True) names its parameters after the columns, and Update uses
        ' that command for every row added below.
        Dim tabla As New DataTable
        Dim da As New OleDbDataAdapter("Select * from Listado_Informes", conexionInformes)
        Dim cmd As New OleDbCommandBuilder(da)
        da.InsertCommand = cmd.GetInsertCommand(True)
        da.Fill(tabla)


        '1.- Ventas Cliente a Crédito
        sql = "select * from Clientes INNER JOIN Pedidos ON clientes.IdCliente=Pedidos.IdCliente where Pedidos.Fecha>=#" & Format(Desde, formatoFecha) & "# and  Pedidos.Fecha<=#" & Format(Hasta, formatoFecha) & "# "
        ' The inner join keeps only orders whose IdCliente matches a client. Both date bounds are
        ' inclusive and are written as # literals using formatoFecha.
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            Dim fila As DataRow = tabla.NewRow
            fila("No_Factura") = dt("NumPedido")
            fila("Fecha") = dt("Fecha")
            fila("Id_Cliente") = dt("IdCliente")
            fila("nombre_Apellidos") = dt("Nombre_Apellidos")
            fila("Total") = dt("Total")
            fila("Tipo_Documento") = dt("tipodoc_pedido")
            ' A DBNull Datos_tipodoc becomes an empty string before any string methods are called
            ' on it.
            Dim tipoDoc As String = IIf(IsDBNull(dt("Datos_tipodoc")), "", dt("Datos_tipodoc"))

            ' A value containing a hyphen is dropped from Albaran. For example, "A-12" gives ""
            ' and "123" gives "123".
            If tipoDoc.Length > 0 Then
                If tipoDoc.Contains("-") Then
                    tipoDoc = ""
                End If

            End If
            fila("Albaran") = tipoDoc

            tabla.Rows.Add(fila)
        Loop

        dt.Close()

        '2.- Ventas Cliente a contado
        sql = "select * from Clientes Right JOIN Facturas ON clientes.IdCliente=Facturas.IdCliente where Facturas.Fecha>=#" & Format(Desde, formatoFecha) & "# and  Facturas.Fecha<=#" & Format(Hasta, formatoFecha) & "# "
        ' The right join also keeps invoices with no matching client, and their client columns are
        ' copied as DBNull. The descending order only sets the order in which these rows are
        ' added.
        sql = sql & "Order by Facturas.Fecha desc"
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            Dim fila As DataRow = tabla.NewRow
            fila("No_Factura") = dt("numFactura")
            fila("Fecha") = dt("Fecha")
            fila("Id_Cliente") = dt("IdCliente")
            fila("nombre_Apellidos") = dt("Nombre_Apellidos")
            fila("Total") = dt("Total")
            fila("Tipo_Documento") = dt("tipodoc_pedido")
            Dim tipoDoc As String = IIf(IsDBNull(dt("Datos_tipodoc")), "", dt("Datos_tipodoc"))

            If tipoDoc.Length > 0 Then
                If tipoDoc.Contains("-") Then
                    tipoDoc = ""
                End If

            End If
            fila("Albaran") = tipoDoc

            tabla.Rows.Add(fila)
        Loop

        dt.Close()

        '3.- Ventas Cliente a contado
        sql = "select * from Clientes Right JOIN HistorialFacturas ON clientes.IdCliente=HistorialFacturas.IdCliente where HistorialFacturas.Fecha>=#" & Format(Desde, formatoFecha) & "# and  HistorialFacturas.Fecha<=#" & Format(Hasta, formatoFecha) & "# "
        ' Archived invoices are mapped column for column like current invoices, so the three
        ' sources share one row layout in Listado_Informes.
        sql = sql & "Order by HistorialFacturas.Fecha desc"
        dt = bd.ConsultaBD_DataTableReader(sql)
        Do While dt.Read
            Dim fila As DataRow = tabla.NewRow
            fila("No_Factura") = dt("numFactura")
            fila("Fecha") = dt("Fecha")
            fila("Id_Cliente") = dt("IdCliente")
            fila("nombre_Apellidos") = dt("Nombre_Apellidos")
            fila("Total") = dt("Total")
            fila("Tipo_Documento") = dt("tipodoc_pedido")
            Dim tipoDoc As String = IIf(IsDBNull(dt("Datos_tipodoc")), "", dt("Datos_tipodoc"))

            If tipoDoc.Length > 0 Then
                If tipoDoc.Contains("-") Then
                    tipoDoc = ""
                End If

            End If
            fila("Albaran") = tipoDoc

            tabla.Rows.Add(fila)
        Loop

        dt.Close()
        ' All rows from the three queries are inserted in this single call. The update that stamps
        ' company, shop and dates must run afterwards, because it applies to every row already
        ' stored.
        da.Update(tabla)
        'Marcar empresa, tienda y fechas del listado

        Dim ttr As Integer = bdInformes.GrabacionBD("update [Listado_Informes] set Id_Empresa='" & Replace(Emp_Nombre, "'", "''") & "',Id_Tienda='" & Replace(espacio, "'", "''") & "',Fecha_Datos_Desde='" & Desde.ToShortDateString & "',Fecha_Datos_Hasta='" & Hasta.ToShortDateString & "'")


        ' Only when migracion is set, the Remesas rows for the selected shop in the reports
        ' database are marked as emitted.
        If migracion Then
            bdInformes.GrabacionBD("update [Remesas] SET Emitida=true where Id_Tienda='" & Replace(tiendaSel, "'", "''") & "'")

        End If

    End Sub

    ''' <summary>
    ''' Uses the same thread and wait-form sequence as the sales listing. Only the date range and
    ''' shop are passed to the worker instance.
    ''' </summary>
    Public Sub CrearInformeResumenContable(ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String)

        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera,
                                           colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta

        mCargarDatos.tiendaSel = tiendaSel


        ' The worker thread runs the parameterless CrearInformeResumenContable of the new
        ' instance.
        mThreadCarga = New Thread(New ThreadStart(AddressOf mCargarDatos.CrearInformeResumenContable))
        mThreadCarga.Start()

        Dim esp As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        esp.Show()
        Dim Carga As Boolean = True
        Do
            Carga = mThreadCarga.IsAlive
            Application.DoEvents() 'DoEvents procesa los demás eventos que tenga la aplicación, en este caso no dejará caer el hilo.
            ' The wait form is closed on the same pass that finds the thread finished, just before
            ' the loop condition ends the loop.
            If Carga = False Then
                esp.Cerrar()
            End If
        Loop While Carga = True

        'Crear listado
        MostrarReport("InformeResumenContable", "")

    End Sub

#End Region


#End Region

End Class
