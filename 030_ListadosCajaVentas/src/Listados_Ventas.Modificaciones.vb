' Builds the data behind two sales reports. CrearListadoModificaciones copies modification records
' for the selected date range into the report table DFacturasModificadas through a schema-only
' DataTable and an adapter, then adds a company header row to DEmpresa.
' CrearInformeResumenContableTotalizado_RD runs the summary build on a second instance in a
' background thread, shows a wait form while it runs, then shows the report. Desde, Hasta,
' tipoventa and the bd and bdInformes connections must be set before either routine runs.
Imports Listados_Caja_Ventas_Tpv

Imports System.Data.OleDb

Imports Utilidades


Partial Public Class Listados_Ventas

    Public Sub CrearListadoModificaciones()

        Dim CobradoE As Double = 0
        Dim CobradoT As Double = 0
        Dim CobradoADel As Double = 0
        Dim TandaImpresion As Long = 0

        Dim Sql As String

        Dim Cmd2 As OleDbCommand

        Dim conex As OleDbConnection

        conex = bdInformes._conexion

        Dim pos As Integer
        pos = bdInformes.GrabacionBD("FacturasModificadas")

        Dim dtDatos As New DataTable

        ' The always-false filter loads only the table's columns, so the rows added below match
        ' its schema; the builder then produces the INSERT that Update uses.
        Dim cmd As New OleDb.OleDbDataAdapter("SELECT * FROM DFacturasModificadas WHERE 0 = 1", conex)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(cmd)
        cmd.InsertCommand = cmdBuilder.GetInsertCommand(True)
        cmd.Fill(dtDatos)

        Dim NFactura As String

        NFactura = ""

        Dim QMODIFICACION As String = ""

        Dim Consult As String

        Dim dtRow As DataRow

        ' Values other than these three leave QMODIFICACION and NFactura empty.
        If tipoventa = "Tickets" Then
            QMODIFICACION = " 0 "

        ElseIf tipoventa = "Facturas" Then
            QMODIFICACION = " 1 "
            NFactura = "Nº Factura"
        ElseIf tipoventa = "Venta_A_Cuenta" Then
            QMODIFICACION = " 500 "
            NFactura = "Nº Venta A Cuenta"
        End If

        ' The range covers whole days: from 00:00:00 on Desde to 23:59:59 on Hasta. CONVERT style
        ' 102 reads yyyy.mm.dd text, so formatoFecha has to produce that form.
        Consult = " Where FVC_Modificaciones.FechaHora Between CONVERT(DATETIME, '" & Format(Desde, formatoFecha) & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(Hasta, formatoFecha) & " 23:59:59', 102)"
        Consult = Consult & QMODIFICACION

        Dim dts As DataTableReader

        dts = bd.ConsultaBD_DataTableReader(Consult)

        While dts.Read
            dtRow = dtDatos.NewRow()
            ' Rows from this first pass are tagged "A", and rows from the second pass are tagged
            ' "D".
            dtRow("CodAccion") = "A"
            dtRow("N_S") = dts("Numero_Serie")
            dtRow("Numero_Factura") = dts("Numero_Factura")
            ' The date is stored as text in day/month/year 24-hour form rather than as a date
            ' value.
            dtRow("FechaHora") = Format(dts("FechaHora"), "dd/MM/yyyy HH:mm")
            dtRow("Usuario") = dts("Usuario")
            dtRow("Columna6") = dts("Campo6")
            dtRow("Columna7") = dts("Campo7")
            dtDatos.Rows.Add(dtRow)
        End While
        dts.Close()


        QMODIFICACION = " 500 "

        Consult = " Where FVC_Modificaciones.FechaHora Between CONVERT(DATETIME, '" & Format(Desde, formatoFecha) & " 00:00:00', 102) AND CONVERT(DATETIME, '" & Format(Hasta, formatoFecha) & " 23:59:59', 102)"
        Consult = Consult & QMODIFICACION

        dts = bd.ConsultaBD_DataTableReader(Consult)

        While dts.Read
            dtRow = dtDatos.NewRow()
            dtRow("CodAccion") = "D"
            dtRow("N_S") = dts("Numero_Serie")
            dtRow("Numero_Factura") = dts("Numero_Factura")
            dtRow("FechaHora") = Format(dts("FechaHora"), "dd/MM/yyyy HH:mm")
            dtRow("Usuario") = dts("Usuario")
            dtRow("Columna6") = dts("Campo6")
            dtRow("Columna7") = dts("Campo7")
            dtDatos.Rows.Add(dtRow)
        End While
        dts.Close()

        Dim filasInsertadas As Integer
        ' Update sends one INSERT for each row added above and returns how many were written.
        filasInsertadas = cmd.Update(dtDatos)

        dtDatos.Dispose()
        cmdBuilder.Dispose()
        cmd.Dispose()

        ' Apostrophes in the company fields are doubled so the text cannot end the SQL literals
        ' early. The three Cobrado totals and TandaImpresion are still 0 at this point.
        Sql = "INSERT INTO DEmpresa (CodAccion,ID,0,Tipo_Listado,Empresa_Nombre,Empresa_Dir,Empresa_Cif,LDesde) VALUES ('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(Emp_Dir, "'", "''") & "','" & Replace(Emp_Cif, "'", "''") & "','" & Desde.ToShortDateString & "','" & Hasta.ToShortDateString & "','" & NFactura & "','" & CobradoE & "','" & CobradoT & "','" & CobradoADel & "'," & TandaImpresion & ")"
        Cmd2 = New OleDbCommand(Sql, conex)
        ' ExecuteNonQuery needs conex to be open already, whereas the adapter's Fill and Update
        ' open a closed connection on their own.
        Cmd2.ExecuteNonQuery()

    End Sub

#Region "RESUMEN_CONTABLE_TOTAL_RD"
    Public Sub CrearInformeResumenContableTotalizado_RD(ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String)

        ' The background work runs on a fresh instance built from this one's connections and
        ' wait-form settings, and it is then given the range and store.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)

        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearInformeResumenContableTotalizado_RD)
        mThreadCarga.Start()

        Dim frm As frmEspera
        Dim cargar As Boolean

        frm = New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()

        cargar = True

        ' This loop polls IsAlive and calls DoEvents so the wait form keeps painting. When the
        ' thread ends, it closes the form and leaves the loop, and only then is the report shown.
        While cargar
            cargar = mThreadCarga.IsAlive
            Application.DoEvents()

            If Not cargar Then
                frm.Cerrar()
            End If

        End While

        MostrarReport("", "")

    End Sub
#End Region

End Class
