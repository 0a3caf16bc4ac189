' Copies grouped query results from the main database into a table reached through an OleDb
' connection, and then may run a series of updates on the local database. Before the call, the
' fields must hold the date range, the grouping flags, the grouping selector and the installation
' codes. The method builds its SQL from those fields and rewrites AgrupacionFiltro into the name
' of the reader column that holds the group value. Each reader row becomes a new DataRow in a
' table filled from the web adapter. A single Update then inserts those rows, and the local
' updates run only when AppSettings.Mensaje differs from a given text.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Text
Imports System.Drawing.Printing
Imports ProgramSupport

Partial Public Class Generales
    ''' <summary>
    ''' Source of the reader that the built SQL runs against.
    ''' </summary>
    Dim Bases_de_Datos As Utilidades.ConexionBD
    ''' <summary>
    ''' Local database; it receives the initial GrabacionBD call and the closing Update_BD_Local
    ''' calls.
    ''' </summary>
    Dim bd_local As Utilidades.ConexionBD
    ''' <summary>
    ''' Written into a row only when AppSettings.FranquiciaAsociada is set, after a fixed prefix.
    ''' </summary>
    Dim CodPuestoVentaAsoc As String
    Dim CodigoInstalacion As String
    ''' <summary>
    ''' Grouping selector on entry. Some branches replace it with the name of a reader column, so
    ''' its value changes after a call.
    ''' </summary>
    Dim AgrupacionFiltro As String
    Dim AgruparPor_Meses As Boolean
    Dim AgruparPor_Dias As Boolean
    ''' <summary>
    ''' Fecha1 and Fecha2 bound the month and day lists built for day grouping. Fecha1 also supplies
    ''' the starting month and day.
    ''' </summary>
    Dim Fecha1 As Date
    Dim Fecha2 As Date

    ''' <summary>
    ''' Builds the SQL from the grouping fields, turns each result row into a new row of the web
    ''' table, inserts those rows, and then may run the local updates.
    ''' </summary>
    Private Sub VarEntorno_Copiar_Todas_las_BD()
        Dim OrdenSincro As Integer = bd_local.GrabacionBD(StringTable.GetString(109))
        Dim Tabla_Variables_Entorno As New DataTable
        Dim Adap_WEB As New OleDbDataAdapter(StringTable.GetString(154), AppSettings.ConexBDWEB)
        Dim Comando As OleDbCommandBuilder = New OleDbCommandBuilder(Adap_WEB)
        ' With True, the generated insert uses default parameter names. Update relies on this
        ' command for every row added below.
        Adap_WEB.InsertCommand = Comando.GetInsertCommand(True)
        ' Fill loads the existing rows and the column schema that NewRow needs. Loaded rows stay
        ' Unchanged, so Update later sends only the rows added here.
        Dim RegistrosAfectados As Integer = Adap_WEB.Fill(Tabla_Variables_Entorno)
        Dim Sql As String = StringTable.GetString(7873)
        ' Day grouping appends a month list and a day list to the SQL. It then sets
        ' AgrupacionFiltro to the value matched by one of the Select Case branches, so that branch
        ' always runs next.
        If AgruparPor_Dias = True Then
            Dim rdif_meses As Integer = DateDiff(StringTable.GetString(8399), Fecha1, Fecha2)
            Dim listameses As String = ""
            Dim mes_it As Integer
            For i = 0 To rdif_meses
                mes_it = Month(Fecha1) + i
                ' Month numbers past 12 wrap back. For a start month of 11, i = 2 gives 13, which
                ' becomes 11 + (2 - 12) = 1.
                If mes_it > 12 Then
                    mes_it = Month(Fecha1) + (i - 12)
                End If
                listameses = listameses & StringTable.GetString(8402) & mes_it
            Next
            ' Drops the first character, where the loop placed a separator before the first value.
            listameses = Mid(listameses, 2)

            Dim rdif_dias As Integer = DateDiff(StringTable.GetString(1419), Fecha1, Fecha2)
            Dim listadias As String = ""
            Dim dia_it As Integer
            For i = 0 To rdif_dias
                ' The day number follows the calendar, so each month's length is respected. A start
                ' on 30 April with rdif_dias = 3 gives 30, 1, 2, 3.
                dia_it = Fecha1.AddDays(i).Day
                If dia_it > 31 Then
                    dia_it = Fecha1.Day + (i - 31)
                End If
                listadias = listadias & StringTable.GetString(8402) & dia_it
            Next
            listadias = Mid(listadias, 2)
            Sql = Sql & StringTable.GetString(8405) & listameses & StringTable.GetString(8460) & listadias & StringTable.GetString(8513)
            AgrupacionFiltro = StringTable.GetString(721)


        End If

        ' This is independent of day grouping, so both clauses are appended when both flags are
        ' set.
        If AgruparPor_Meses Then
            Sql = Sql & StringTable.GetString(8516)
        End If

        ' A value that matches no case adds no clause and stays as it is. The last three cases
        ' also rename AgrupacionFiltro to a column that the loop reads.
        Select Case AgrupacionFiltro
            Case StringTable.GetString(680)
                Sql = Sql & StringTable.GetString(769)
            Case StringTable.GetString(693)
                Sql = Sql & StringTable.GetString(810)
            Case StringTable.GetString(712)
                Sql = Sql & StringTable.GetString(857)
                AgrupacionFiltro = StringTable.GetString(900)
            Case StringTable.GetString(721)
                Sql = Sql & StringTable.GetString(915)
                AgrupacionFiltro = StringTable.GetString(964)
            Case StringTable.GetString(742)
                Sql = Sql & StringTable.GetString(985)
                AgrupacionFiltro = StringTable.GetString(1038)
        End Select


        Dim dr As DataTableReader = Bases_de_Datos.ConsultaBD_DataTableReader(Sql)
        Do While dr.Read() = True
            ' Column names written below must exist in the schema loaded by Fill.
            Dim NuevaFila As DataRow = Tabla_Variables_Entorno.NewRow

            NuevaFila.Item(StringTable.GetString(1063)) = AppSettings.Cod_Empresa
            NuevaFila.Item(StringTable.GetString(1078)) = AppSettings.Codigo_Comercio
            ' When this is false, the column keeps the default value of the new row.
            If AppSettings.FranquiciaAsociada Then
                NuevaFila.Item(StringTable.GetString(1093)) = StringTable.GetString(1108) & CodPuestoVentaAsoc
            End If
            NuevaFila.Item(StringTable.GetString(1127)) = CodigoInstalacion
            NuevaFila.Item(StringTable.GetString(1142)) = dr(StringTable.GetString(1155))
            NuevaFila.Item(StringTable.GetString(1182)) = dr(StringTable.GetString(1195))
            NuevaFila.Item(StringTable.GetString(1208)) = dr(StringTable.GetString(1221))
            ' A null in the reader becomes an empty string instead of DBNull.
            NuevaFila.Item(StringTable.GetString(8585)) = IIf(IsDBNull(dr(StringTable.GetString(8600))), "", dr(StringTable.GetString(8600)))
            NuevaFila.Item(StringTable.GetString(1240)) = dr(StringTable.GetString(1253))

            ' Joins several reader columns with the same separator text into one value.
            NuevaFila.Item(StringTable.GetString(1264)) = dr(StringTable.GetString(1277)) & StringTable.GetString(1296) & dr(StringTable.GetString(1299))
            NuevaFila.Item(StringTable.GetString(1318)) = dr(StringTable.GetString(1331)) & StringTable.GetString(1296) & dr(StringTable.GetString(1350)) & StringTable.GetString(1296) & dr(StringTable.GetString(1355)) & StringTable.GetString(1296) & dr(StringTable.GetString(1374))
            NuevaFila.Item(StringTable.GetString(1393)) = dr(StringTable.GetString(900))
            ' A null date becomes 1/1/1900, so the comparison below always has a Date to work
            ' with.
            Dim fechadeseada As Date = IIf(IsDBNull(dr(StringTable.GetString(964))), #1/1/1900#, dr(StringTable.GetString(964)))
            ' Dates before the reference text are replaced by that text. Later dates are written
            ' without zero padding, so day 5 of month 3 appears as 5 and 3, not 05 and 03.
            NuevaFila.Item(StringTable.GetString(1406)) = IIf(DateDiff(StringTable.GetString(1419), StringTable.GetString(1422), fechadeseada) < 0, StringTable.GetString(1422), fechadeseada.Day & StringTable.GetString(1439) & fechadeseada.Month & StringTable.GetString(1439) & fechadeseada.Year)
            NuevaFila.Item(StringTable.GetString(1442)) = dr(StringTable.GetString(1038))


            ' By default the group value goes into the first column and a fixed text into the
            ' second.
            NuevaFila.Item(StringTable.GetString(1455)) = dr(AgrupacionFiltro)
            NuevaFila.Item(StringTable.GetString(1470)) = StringTable.GetString(1483)
            ' For the three renamed grouping columns, the value moves to the second column. For
            ' the date column, the first column instead gets the date formatted with the table's
            ' format text, and the second column returns to the fixed text.
            If LCase(AgrupacionFiltro) = StringTable.GetString(900) Or LCase(AgrupacionFiltro) = StringTable.GetString(964) Or LCase(AgrupacionFiltro) = StringTable.GetString(1038) Then
                NuevaFila.Item(StringTable.GetString(1455)) = ""
                NuevaFila.Item(StringTable.GetString(1470)) = dr(AgrupacionFiltro)
                If LCase(AgrupacionFiltro) = StringTable.GetString(964) Then
                    NuevaFila.Item(StringTable.GetString(1455)) = Format(fechadeseada, StringTable.GetString(8629))
                    NuevaFila.Item(StringTable.GetString(1470)) = StringTable.GetString(1483)
                End If
            End If
            NuevaFila.Item(StringTable.GetString(3229)) = IIf(IsDBNull(dr(StringTable.GetString(8640))), "", dr(StringTable.GetString(8640)))
            Tabla_Variables_Entorno.Rows.Add(NuevaFila)

        Loop

        ' Rows added in the loop are sent through the generated insert command.
        Adap_WEB.Update(Tabla_Variables_Entorno)


        ' Eleven statements, each a prefix plus a translated text plus the same suffix, are run
        ' against the same local target.
        If AppSettings.Mensaje <> StringTable.GetString(1500) Then
            Dim Ordenes_SQL As String = StringTable.GetString(1521) & traducirTexto(StringTable.GetString(1538)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1567) & traducirTexto(StringTable.GetString(1584)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1597) & traducirTexto(StringTable.GetString(1221)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1614) & traducirTexto(StringTable.GetString(1331)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1631) & traducirTexto(StringTable.GetString(1648)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)

            Ordenes_SQL = StringTable.GetString(1663) & traducirTexto(StringTable.GetString(1680)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)

            Ordenes_SQL = StringTable.GetString(1701) & traducirTexto(StringTable.GetString(1718)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1739) & traducirTexto(StringTable.GetString(1756)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(1767) & traducirTexto(StringTable.GetString(1784)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(8647) & traducirTexto(StringTable.GetString(8664)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)
            Ordenes_SQL = StringTable.GetString(8687) & traducirTexto(StringTable.GetString(8704)) & StringTable.GetString(1547)
            bd_local.Update_BD_Local(StringTable.GetString(1550), Ordenes_SQL, "", False, "", False, "", "", "", -1L)

        End If
    End Sub

End Class
