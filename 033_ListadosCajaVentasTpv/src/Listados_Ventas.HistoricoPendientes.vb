' Two routines fill a report table in the reporting database with rows derived from sales-database
' queries. Each one opens an OleDb adapter on conexionInformes, fills an in-memory DataTable,
' builds a query from pooled fragments plus optional filters, and maps each result row into a new
' table row. Da.Update then writes the added rows back as inserts. The routines share module
' state: Desde, Hasta, tiendaSel, impuestoincluido, migracion, Emp_Nombre, espacio, SalesDatabase
' and bdInformes.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' Passing -1 or any lower codEmpleado skips the employee filter, so every employee in the date
    ''' range is listed.
    ''' </summary>
    Public Sub CrearListadoHistoricoXEmpleadosDetallado_Compartidas(ByVal codEmpleado As Long)
        Dim sqlAux2 As String = ""
        Dim DataReader As DataTableReader
        Dim tabla As DataTable = New DataTable()

        Dim Da As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim DatCom As New OleDbCommandBuilder(Da)
        ' Only an insert command is generated, because rows loaded by Fill stay Unchanged and only
        ' rows added below reach Update.
        Da.InsertCommand = DatCom.GetInsertCommand(True)
        ' Fill supplies the column schema that NewRow needs; the returned count is not used.
        Dim ilc As Integer = Da.Fill(tabla)
        ' Desde and Hasta are formatted with _dateFormat and spliced into the SQL text, giving an
        ' inclusive-looking range between two literals.
        sqlAux2 = StringPool.DecodeString(193359) & Format(Desde, _dateFormat) & StringPool.DecodeString(1021) & Format(Hasta, _dateFormat) & StringPool.DecodeString(19921)
        If codEmpleado > -1 Then
            sqlAux2 += StringPool.DecodeString(195009) & codEmpleado
        End If

        If tiendaSel <> "" Then
            ' Single quotes are doubled in each of the three uses, so a shop name like O'Neil
            ' becomes O''Neil and stays inside its literal.
            sqlAux2 += StringPool.DecodeString(184937) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(185018) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(185097) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(1098)
        End If

        DataReader = SalesDatabase.ConsultaBD_DataTableReader(sqlAux2)
        While DataReader.Read
            Dim Nuevo As DataRow = tabla.NewRow
            ' The description comes from JoinRowValues, using two numeric ids and the row's type
            ' value.
            Nuevo(StringPool.DecodeString(1912)) = DbQueries.JoinRowValues(SalesDatabase, CLng(DataReader.Item(StringPool.DecodeString(8320))), CLng(DataReader.Item(StringPool.DecodeString(15234))), CStr(DataReader.Item(StringPool.DecodeString(15247))), False) 'Descripcion del articulo
            Nuevo(StringPool.DecodeString(5774)) = DataReader.Item(StringPool.DecodeString(7878))
            Nuevo(StringPool.DecodeString(1754)) = DataReader.Item(StringPool.DecodeString(11984))
            ' Two specific type values each put their own pooled prefix before the raw value; any
            ' other type keeps the raw value set just above.
            If DataReader.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(15337) Then Nuevo(StringPool.DecodeString(1754)) = StringPool.DecodeString(29092) & DataReader.Item(StringPool.DecodeString(11984))
            If DataReader.Item(StringPool.DecodeString(15247)) = StringPool.DecodeString(29012) Then Nuevo(StringPool.DecodeString(1754)) = StringPool.DecodeString(29061) & DataReader.Item(StringPool.DecodeString(11984))
            Nuevo(StringPool.DecodeString(5802)) = DataReader.Item(StringPool.DecodeString(1767))
            Nuevo(StringPool.DecodeString(186607)) = DataReader.Item(StringPool.DecodeString(23030))
            ' Amount columns are filled only when this status is not 4; rows with status 4 are
            ' still added but leave those columns empty.
            If DataReader.Item(StringPool.DecodeString(8083)) <> 4 Then
                ' Both branches give the same layout of negated amounts. Included: with 121, 21
                ' and 0 the result is -(121-21)=-100, then -21, then -121. Excluded: with 100, 21
                ' and 0 the result is -100, then -21, then -121.
                If impuestoincluido = True Then
                    Nuevo(StringPool.DecodeString(5894)) = -(DataReader.Item(StringPool.DecodeString(8138)) - (DataReader.Item(StringPool.DecodeString(8151)) + DataReader.Item(StringPool.DecodeString(8168))))
                    Nuevo(StringPool.DecodeString(4404)) = -(DataReader.Item(StringPool.DecodeString(8151)) + DataReader.Item(StringPool.DecodeString(8168)))
                    Nuevo(StringPool.DecodeString(4360)) = -(DataReader.Item(StringPool.DecodeString(8138)))
                Else
                    Nuevo(StringPool.DecodeString(5894)) = -(DataReader.Item(StringPool.DecodeString(8138)))
                    Nuevo(StringPool.DecodeString(4404)) = -(DataReader.Item(StringPool.DecodeString(8151))) - DataReader.Item(StringPool.DecodeString(8168))
                    Nuevo(StringPool.DecodeString(4360)) = -(DataReader.Item(StringPool.DecodeString(8138))) - (DataReader.Item(StringPool.DecodeString(8151)) + DataReader.Item(StringPool.DecodeString(8168)))
                End If
            End If
            tabla.Rows.Add(Nuevo)
        End While
        ' Inserts only the rows added in the loop.
        Dim i As Integer = Da.Update(tabla)
    End Sub

    Public Sub CrearListadoPendientesPago()
        Dim cadenaSQL As String = ""
        Dim i As Integer
        Dim DataReader As DataTableReader
        Dim tabla As DataTable

        ' Runs a pooled statement on the report database before Fill, so the table loaded next
        ' reflects its effect.
        i = bdInformes.GrabacionBD(StringPool.DecodeString(121))

        tabla = New DataTable()
        Dim Da As New OleDbDataAdapter(StringPool.DecodeString(166), conexionInformes)
        Dim Dc As New OleDbCommandBuilder(Da)
        Da.InsertCommand = Dc.GetInsertCommand(True)
        Dim il As Integer = Da.Fill(tabla)

        cadenaSQL = StringPool.DecodeString(195092)

        If tiendaSel <> "" Then
            cadenaSQL += StringPool.DecodeString(22991) & tiendaSel.Replace("'", "''") & StringPool.DecodeString(1098)
        End If

        DataReader = SalesDatabase.ConsultaBD_DataTableReader(cadenaSQL)
        'Recorremos el Data Reader 
        While DataReader.Read()
            Dim Nuevo As DataRow = tabla.NewRow
            ' In migration mode a column gets a pooled prefix plus the raw tiendaSel; no escaping
            ' is needed because this is a cell value, not SQL.
            If migracion Then
                Nuevo(StringPool.DecodeString(92887)) = StringPool.DecodeString(92902) & tiendaSel
            End If
            Nuevo(StringPool.DecodeString(40640)) = Emp_Nombre
            Nuevo(StringPool.DecodeString(40655)) = espacio
            Nuevo(StringPool.DecodeString(1944)) = DataReader.Item(StringPool.DecodeString(1726))
            Nuevo(StringPool.DecodeString(1754)) = DataReader.Item(StringPool.DecodeString(17215))
            Dim str As String = DbQueries.ListValuesJoined(SalesDatabase, CLng(DataReader.Item(StringPool.DecodeString(18604))), tiendaSel)
            ' Long lists are capped: a 300-character string keeps its first 252 characters
            ' followed by a pooled suffix.
            If Len(str) > 255 Then
                Nuevo(StringPool.DecodeString(5830)) = Left(str, 252) & StringPool.DecodeString(195670)
            Else
                Nuevo(StringPool.DecodeString(5830)) = str
            End If

            Nuevo(StringPool.DecodeString(4360)) = DataReader.Item(StringPool.DecodeString(5958))
            ' The second amount is the first amount minus a value looked up by key. For example,
            ' 50 minus a looked-up 20 gives 30.
            Nuevo(StringPool.DecodeString(4404)) = DataReader.Item(StringPool.DecodeString(5958)) - DbQueries.GetDoubleByKey(SalesDatabase, CLng(DataReader.Item(StringPool.DecodeString(17198))))
            Nuevo(StringPool.DecodeString(5802)) = DbQueries.GetStringById(SalesDatabase, CLng(DataReader.Item(StringPool.DecodeString(17198))))
            tabla.Rows.Add(Nuevo)
        End While
        ' Writes the collected rows as inserts before the optional translation statements below
        ' run.
        i = Da.Update(tabla)

        ' When idiomaTrad differs from the pooled value, eight statements run. Each embeds a text
        ' obtained or created through GetOrCreateValue.
        If idiomaTrad <> StringPool.DecodeString(31787) Then
            i = bdInformes.GrabacionBD(StringPool.DecodeString(64858) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(195677)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(126262) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31867)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(126321) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(31996)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(32520) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(195736)) & StringPool.DecodeString(1098))
            bdInformes.GrabacionBD(StringPool.DecodeString(126380) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(126439) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(195759)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(32614) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(195768)) & StringPool.DecodeString(1098))
            i = bdInformes.GrabacionBD(StringPool.DecodeString(32702) & DbQueries.GetOrCreateValue(SalesDatabase, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
        End If
    End Sub
End Class
