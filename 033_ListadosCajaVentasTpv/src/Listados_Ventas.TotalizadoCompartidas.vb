' Fills the InformeVentas report table with one row per invoice line sold between Desde and Hasta,
' optionally limited to one employee and to the selected store. A query that returns no rows gives
' a DataTable with the report's column schema, plus a generated insert command. A joined query
' over sales, invoice lines, invoices, payment forms and departments is then read row by row, and
' each row is translated into a report row. At the end the adapter writes every added row back to
' InformeVentas, using the class's shared conexionInformes, SalesDatabase, tiendaSel,
' impuestoincluido and date-range fields.
Imports System.Data.OleDb
Imports Utilidades

Partial Public Class Listados_Ventas

#Region "Funciones de creación de Listados sin usarse"

    Public Sub CrearListadoVentasxEmpleadoIndividualTotalizado_Compartidas(ByVal codEmpleado As Long)
        Dim sqlinforme As String = ""
        Dim datareader2 As DataTableReader

        Dim listaventassmask As New DataTable
        'Se define el dataadapter con el select que no trae ninguna fila ya que la condición es falsa, pero nos vale para las propiedades de las columnas
        Dim adaptadorvent As New OleDbDataAdapter("select TipoLinea,fecha,NumFactura,sum(CantidadVenta) as Cantidad,ImporteTotal,importesinIva,importeiva from InformeVentas where 1=2 " _
                                                  & "group by TipoLinea,fecha,NumFactura,ImporteTotal,importesinIva,importeiva  ", conexionInformes)

        ' The command builder derives its insert statement from the adapter's select, and
        ' GetInsertCommand(True) names the parameters after the source columns.
        Dim aventassmaskbuild As New OleDbCommandBuilder(adaptadorvent)
        adaptadorvent.InsertCommand = aventassmaskbuild.GetInsertCommand(True)
        ' Fill runs the always-false query, so the table gets its columns but no rows, and every
        ' row added later is in the Added state that Update turns into inserts.
        adaptadorvent.Fill(listaventassmask)

        sqlinforme = "Select f.fecha,v.codigoInterno,f.numFactura, l.refProveedor,l.TipoLinea,d.codDepartamento, l.DescProducto,  " _
                                               & "l.numLinea,l.cantidadVenta,l.PrecioVentaSinIVA,l.PrecioVentaIVAIncluido,l.Iva, fp.tipoPago " _
                                               & "from ventas as v,LineasFactura as l,Facturas as f,FormaPagoFactura as fp,Departamentos as d " _
                                               & "where f.fecha between " & Format(Desde, _dateFormat) & " and " & Format(Hasta, _dateFormat) & " And v.CodigoInterno=l.CodigoInterno " _
                                               & "and l.numFactura=f.numFactura and l.Serie=f.Serie " _
                                               & "and v.fechaventa=l.FechaVenta and v.Hora=l.Hora " _
                                               & "and v.codigointerno=l.codigointerno " _
                                               & "and fp.Serie=f.Serie and fp.numfactura=f.numfactura " _
                                               & "and d.codigointerno=l.codigointerno and d.codDepartamento=l.codDepartamento "
        ' Any negative code, such as -1, adds no employee condition, so lines from all employees
        ' are included.
        If codEmpleado > -1 Then
            Dim codigoempleadocadena As String = CStr(codEmpleado)
            sqlinforme = sqlinforme & "and v.codempleado=" & codigoempleadocadena
        End If

        'Tienda seleccionada

        If Not tiendaSel = "" Then
            ' Doubling single quotes keeps a store value that contains an apostrophe inside the
            ' SQL string literal.
            Dim tiendaSql As String = tiendaSel.Replace("'", "''")
            ' The same store value filters invoices, sales and lines, so all three joined tables
            ' refer to the same store.
            sqlinforme = sqlinforme & " and f.Serie = '" & tiendaSql & "' and v.TIENDA = '" & tiendaSql & "' and l.Serie='" & tiendaSql & "' "
        End If

        datareader2 = SalesDatabase.ConsultaBD_DataTableReader(sqlinforme)

        Do While datareader2.Read

            'linea a añadir
            Dim linea As DataRow = listaventassmask.NewRow

            ' The key column is built by passing two numeric reader fields and the line-type field
            ' to JoinRowValues on SalesDatabase.
            linea.Item("codigoInterno") = Resources.DbQueries.JoinRowValues(SalesDatabase, CLng(datareader2(Resources.StringPool.DecodeString(8320))), CLng(datareader2(Resources.StringPool.DecodeString(15234))), CStr(datareader2(Resources.StringPool.DecodeString(15247))), False)

            ' Maps the reader's line-type code to a report label, and several codes can share one
            ' label; a code that matches no case leaves TipoLinea unset.
            Select Case datareader2(Resources.StringPool.DecodeString(15247))
                Case Resources.StringPool.DecodeString(15268), Resources.StringPool.DecodeString(15271), Resources.StringPool.DecodeString(15274)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(126858)
                Case Resources.StringPool.DecodeString(15279)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(134596)
                Case Resources.StringPool.DecodeString(15322), Resources.StringPool.DecodeString(15325), Resources.StringPool.DecodeString(15330)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(175997)
                Case Resources.StringPool.DecodeString(15337)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(176012)
                Case Resources.StringPool.DecodeString(29012)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(176029)
                Case Resources.StringPool.DecodeString(29023)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(176058)
                Case Resources.StringPool.DecodeString(18693)
                    linea.Item("TipoLinea") = Resources.StringPool.DecodeString(176099)
            End Select

            ' A text column is first copied as it is; then, for two specific line-type codes, it
            ' is replaced by a prefix followed by the same value. A value can match at most one of
            ' the two checks.
            linea.Item(Resources.StringPool.DecodeString(1754)) = datareader2(Resources.StringPool.DecodeString(11984))
            If datareader2(Resources.StringPool.DecodeString(15247)) = Resources.StringPool.DecodeString(15274) Then
                linea.Item(Resources.StringPool.DecodeString(1754)) = Resources.StringPool.DecodeString(176134) & datareader2(Resources.StringPool.DecodeString(11984))
            End If
            If datareader2(Resources.StringPool.DecodeString(15247)) = Resources.StringPool.DecodeString(15271) Then
                linea.Item(Resources.StringPool.DecodeString(1754)) = Resources.StringPool.DecodeString(176155) & datareader2(Resources.StringPool.DecodeString(11984))
            End If

            'importe
            linea.Item("ImporteTotal") = datareader2(Resources.StringPool.DecodeString(15158))


            ' With tax-included prices the field is stored unchanged; otherwise two fields are
            ' converted with CInt and added, so 21 and 100 give 121.
            If impuestoincluido Then
                linea.Item("ImporteIVA") = datareader2(Resources.StringPool.DecodeString(8138))
            Else
                Dim importeiva As Integer = CInt(datareader2(Resources.StringPool.DecodeString(8138)))
                Dim importenoiva As Integer = CInt(datareader2(Resources.StringPool.DecodeString(8151)))

                linea.Item("ImporteIVA") = importeiva + importenoiva
            End If

            ' Rows only go into the in-memory table here; nothing reaches the database until the
            ' Update after the loop inserts them through the generated insert command.
            listaventassmask.Rows.Add(linea)
        Loop

        'Chorradilla para que no salga  mensaje de actualización
        Dim registrosafectados As Integer = adaptadorvent.Update(listaventassmask)

    End Sub
#End Region

End Class
