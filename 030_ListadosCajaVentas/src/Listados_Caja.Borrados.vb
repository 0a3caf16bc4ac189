' Builds a report of rows from the BORRADO table for a date range. The overload that takes
' arguments stores the filters on this object and on a second Listados_Caja object. It then starts
' that object's parameterless overload on a worker thread and keeps the UI responsive behind a
' wait form until the thread ends. The worker clears the report table Listados and copies each
' BORRADO row in range into it with derived quantities. It then writes rows into Bases, a header
' into Listados and, for non-Spanish languages, translated captions into Traducciones, which
' MostrarReport then displays.
Imports Utilidades
Imports System.Threading
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Listados_Caja

#Region "Parametros"

#End Region

#Region "Lista borrados"
    ''' <summary>
    ''' Call from the UI thread. The filters are copied to Me because MostrarReport runs on this
    ''' instance, and to the loader because the worker thread reads them from that object; terminal
    ''' goes only to the loader, as TerminalListado.
    ''' </summary>
    Public Sub ListadoDetallesBorrados(desde As Date, hasta As Date, List_Completo As Boolean, tiendaSel As String, Resumido As Boolean, terminal As Integer)
        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido

        ' A fresh instance is built with the same connection and wait-form settings, so the thread
        ' below reads its filters from its own fields rather than from Me.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Resumido = Resumido
        mCargarDatos.TerminalListado = terminal

        ' A ThreadStart delegate takes no parameters, so this AddressOf binds to the parameterless
        ' overload that does the loading.
        mThreadCarga = New Thread(AddressOf mCargarDatos.ListadoDetallesBorrados)
        mThreadCarga.Start()

        Dim mFormEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        mFormEspera.Show()

        ' The loop polls IsAlive and calls DoEvents so the wait form keeps painting while the
        ' worker runs; when the thread has ended, the form is closed and the loop exits on that
        ' same pass.
        Dim Activo As Boolean = True
        Do
            Activo = (mThreadCarga.IsAlive)
            Application.DoEvents()
            If Not Activo Then
                mFormEspera.Cerrar()
            End If
        Loop While Activo
        ' Reached only after the worker thread has finished, so the report tables are already
        ' filled when the report opens.
        Me.MostrarReport("Informe de Detalles Procesados en Cola de Envio FSII", "")
    End Sub

    ''' <summary>
    ''' Worker body, run on the thread started above. It reads Desde, Hasta, migracion, tiendaSel
    ''' and idiomaTrad from instance fields, so the caller must set them before starting the thread.
    ''' </summary>
    Public Sub ListadoDetallesBorrados()
        Dim sql As String = ""

        Dim primera_partida2 As Double = 0
        Dim contador_partida2 As Long = 0
        Dim partidas As Double = 0
        Dim subtotal_anuladoIva4 As Double = 0
        Dim subtotal_anuladoIva7 As Double = 0
        Dim subtotal_conIva4 As Double = 0
        Dim subtotal_conIva7 As Double = 0
        Dim subtotal_sinIva4 As Double = 0
        Dim subtotal_sinIva7 As Double = 0
        Dim subtotal_reducidoIva4 As Double = 0
        Dim subtotal_reducidoIva7 As Double = 0
        Dim importeIVA4 As Double = 0
        Dim importeIVA7 As Double = 0

        Dim ins As Integer
        Dim insertado As Integer

        ' Rows from any earlier run are removed first, so the report shows only this run. The Fill
        ' below then loads the Listados column schema, which gives NewRow its TMP_ columns.
        ins = bdInformes.GrabacionBD("DELETE FROM Listados")

        Dim Insertar As Boolean = False

        Dim dtb As New DataTable
        Dim dta As New OleDbDataAdapter("SELECT * FROM Listados", conexionInformes)
        Dim builder As OleDbCommandBuilder = New OleDbCommandBuilder(dta)
        ' All rows added below are new, so only an insert command is needed for Update. Passing
        ' True makes the builder name parameters after the columns.
        dta.InsertCommand = builder.GetInsertCommand(True)
        dta.Fill(dtb)

        ' Both ends of the range are inclusive. The dates are formatted with formatoFecha and
        ' concatenated straight into the SQL text.
        sql = "SELECT * FROM BORRADO WHERE FECHA>=" & Format(Desde, formatoFecha) & " AND FECHA<=" & Format(Hasta, formatoFecha) & ";"
        Dim mReaderCabeceraB As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        Do While mReaderCabeceraB.Read
            Dim partida As DataRow = dtb.NewRow
            ' A null FECHA leaves TMP_FECHA unset in the new row instead of copying DBNull across
            ' explicitly.
            If Not IsDBNull(mReaderCabeceraB("FECHA")) Then
                partida("TMP_FECHA") = mReaderCabeceraB("FECHA")
            End If
            partida("TMP_TEXTO") = mReaderCabeceraB("HORA")
            partida("TMP_TEXTO2") = mReaderCabeceraB("HORA")
            ' The code column joins TIPO and OPERACION with a space, for example TIPO 82 and
            ' OPERACION 15 give "82 15".
            partida("TMP_CODIGO") = mReaderCabeceraB("TIPO") & " " & mReaderCabeceraB("OPERACION")
            partida("TMP_DESCRIPCION") = mReaderCabeceraB("Descripcion")

            partida("TMP_IMPORTE") = Format(mReaderCabeceraB("IMPORTE"), "##,###,##00.00")

            ' The stored amount is SALIDA minus (ENTRADA + PENDIENTES). For example, SALIDA 10,
            ' ENTRADA 6 and PENDIENTES 3 give TMP_IMPORTE 1, TMP_NUMERO 9 and TMP_CANTIDAD 10.
            partida("TMP_IMPORTE") = mReaderCabeceraB("SALIDA") - (mReaderCabeceraB("ENTRADA") + mReaderCabeceraB("PENDIENTES"))
            partida("TMP_NUMERO") = (mReaderCabeceraB("ENTRADA") + mReaderCabeceraB("PENDIENTES"))
            partida("TMP_CANTIDAD") = mReaderCabeceraB("SALIDA")

            ' Every row gets the same two fixed labels.
            partida("TMP_BASE0") = "FR"
            partida("TMP_BASE1") = "FS"

            ' New rows stay in the Added state, so nothing reaches the database until Update runs.
            dtb.Rows.Add(partida)
        Loop
        mReaderCabeceraB.Close()

        ' Update sends one INSERT per added row through the builder's command, and insertado
        ' receives the count of rows written.
        insertado = dta.Update(dtb)

        partidas = partidas + subtotal_anuladoIva4 + subtotal_anuladoIva7

        ' Insertar is set to False above and not changed in this method, so the Else branch is the
        ' one that runs.
        If Insertar Then
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(partidas, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_conIva4, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_sinIva4, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_reducidoIva4, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(primera_partida2, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(contador_partida2, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_sinIva7, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_conIva7, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(importeIVA4, ",", "."))
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(importeIVA7, ",", "."))
        Else
            ' Each value is written twice: as quoted text in Bases and as a number in Totales.
            ' Replace turns a comma decimal separator into a dot so the SQL parses under comma
            ' locales, for example 12,5 becomes 12.5. The ten inserts always run in this same
            ' order.
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(partidas, ",", ".") & "'," & Replace(partidas, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_conIva4, ",", ".") & "'," & Replace(subtotal_conIva4, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_sinIva4, ",", ".") & "'," & Replace(subtotal_sinIva4, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_reducidoIva4, ",", ".") & "'," & Replace(subtotal_reducidoIva4, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(primera_partida2, ",", ".") & "'," & Replace(primera_partida2, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(contador_partida2, ",", ".") & "'," & Replace(contador_partida2, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_sinIva7, ",", ".") & "'," & Replace(subtotal_sinIva7, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(subtotal_conIva7, ",", ".") & "'," & Replace(subtotal_conIva7, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(importeIVA4, ",", ".") & "'," & Replace(importeIVA4, ",", ".") & ")")
            ins = bdInformes.GrabacionBD("INSERT INTO Bases (Bases,Totales) VALUES ('" & Replace(importeIVA7, ",", ".") & "'," & Replace(importeIVA7, ",", ".") & ")")
        End If

        ' Header row holding the company name and a title with the date range. Single quotes are
        ' doubled so names containing apostrophes don't break the SQL literal.
        ins = bdInformes.GrabacionBD("INSERT INTO Listados(Empresa,texto) VALUES('" & Replace(Emp_Nombre, "'", "''") & "','" & Replace(espacio, "'", "''") & "Listado de detalles borrados desde el " & Desde.ToShortDateString & " hasta el " & Hasta.ToShortDateString & "')")
        ' In migration mode, a second header row carries the selected store name with empty text.
        If migracion Then
            ins = bdInformes.GrabacionBD("INSERT INTO Listados(Empresa,texto) VALUES('" & Replace(tiendaSel, "'", "''") & "','')")
        End If

        ' Translated captions are written only when the language is not Spanish. Each caption
        ' passes through Principal.traducirTexto and becomes its own row, mostly in the Empresa
        ' column.
        If idiomaTrad <> "Español" Then
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Fecha"), "'", "''") & "')")
            ' Unlike the other captions, "Hora" goes into the Desc_Articulo column.
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Desc_Articulo) VALUES('" & Replace(Principal.traducirTexto(bd, "Hora"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Entradas"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Salidas"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Pendientes"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Origen"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Cant."), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Importe"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "80 - beudget"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "80 - beudget"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "81 - payrec"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "82 - invoice"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "84 - orders"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "85 - inventory"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "86 - v.budget"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "88 - v.ticket"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "101 - a.caja"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "ZentaLin"), "'", "''") & "')")
            ' The "Web" and "Externo" captions get the start and end dates of the range appended
            ' after a space.
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Web"), "'", "''") & " " & Desde.ToShortDateString & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Externo"), "'", "''") & " " & Hasta.ToShortDateString & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Total"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Entrada"), "'", "''") & "')")
            ins = bdInformes.GrabacionBD("INSERT INTO Traducciones (Empresa) VALUES('" & Replace(Principal.traducirTexto(bd, "Salida"), "'", "''") & "')")

        End If
    End Sub

#End Region

End Class
