' Builds a chart table in which each row holds an amount, a value read from the query row and the
' year Anyo1, then saves all the rows in one batch. A statement is first sent through
' WriteConnection, and an adapter on SecondaryConnection is filled so the table gets its columns
' and an insert command. Rows come first from the local database file, when IncludeImportedRows is
' set and the file exists, and then from QueryConnection, which runs the same queries plus one
' more. After Update inserts the added rows, two more statements are written through
' WriteConnection.
Imports System.Data.OleDb
Imports Utilidades
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports Avisos
Imports ConfRegional.Idioma
Imports Reporting
Partial Public Class GraficosCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each source query adds rows only to tabla_datos, and nothing reaches the database until
    ''' Update runs near the end, so a failure in any query leaves no rows saved.
    ''' </summary>
    Private Sub GenerateCashReport()
        Dim cadenaSQL As String = ""

        Me.WriteConnection.GrabacionBD(StringTable.SeleccionaTextoCarpeta(487))

        Dim lector As DataTableReader

        Dim tabla_datos As New DataTable

        Dim insertcommand As OleDb.OleDbCommand
        Dim dataAdapter As New OleDbDataAdapter(StringTable.SeleccionaTextoCarpeta(532), ReportQueries.SecondaryConnection)
        Dim commandBuilder As New OleDbCommandBuilder(dataAdapter)
        ' Passing True names the insert parameters after the columns of the select built on the
        ' line above.
        insertcommand = commandBuilder.GetInsertCommand(True)
        dataAdapter.InsertCommand = insertcommand
        ' Fill loads the table's columns. Any rows it returns stay Unchanged, so Update does not
        ' insert them again; only the rows added below are sent.
        Dim cuantos As Integer = dataAdapter.Fill(tabla_datos)

        If Me.IncludeImportedRows Then

            Dim nombrebase As String = StringTable.SeleccionaTextoCarpeta(577)
            ' When the flag is set but the file is missing, the local section is skipped without
            ' any message.
            If IO.File.Exists(Application.StartupPath & StringTable.SeleccionaTextoCarpeta(592) & nombrebase) Then
                Dim constr_aux As String = ""
                constr_aux = StringTable.SeleccionaTextoCarpeta(607) & Application.StartupPath & StringTable.SeleccionaTextoCarpeta(592) & nombrebase & StringTable.SeleccionaTextoCarpeta(700)

                Dim con As New OleDb.OleDbConnection(constr_aux)
                ' A new connection always starts closed, so Open always runs here.
                If con.State = ConnectionState.Closed Then
                    con.Open()
                End If

                Dim ObjConexionBD = New Utilidades.ConexionBD(con)

                cadenaSQL = StringTable.SeleccionaTextoCarpeta(64846)
                lector = ObjConexionBD.ConsultaBD_DataTableReader(cadenaSQL)

                Do While lector.Read()
                    Dim nuevafila As DataRow = tabla_datos.NewRow
                    ' The outer FormatNumber reads back the text made by the inner one, so that
                    ' text must parse under the current regional settings. TriState.True adds a
                    ' leading zero: if StoredNumber were 2, a value of .5 would become 0.50, not
                    ' .50.
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
                    ' Every row in this method gets Anyo1 in this column. The month comparison
                    ' instead labels each row with its own month and year.
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
                    tabla_datos.Rows.Add(nuevafila)
                Loop

                ' FullList adds one more query. The same query runs against the main database
                ' below.
                If Me.FullList Then
                    cadenaSQL = StringTable.SeleccionaTextoCarpeta(65301)
                    lector = ObjConexionBD.ConsultaBD_DataTableReader(cadenaSQL)

                    Do While lector.Read()
                        Dim nuevafila As DataRow = tabla_datos.NewRow
                        nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True)
                        nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
                        nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
                        tabla_datos.Rows.Add(nuevafila)
                    Loop
                End If


                cadenaSQL = StringTable.SeleccionaTextoCarpeta(66043)
                lector = ObjConexionBD.ConsultaBD_DataTableReader(cadenaSQL)

                Do While lector.Read()
                    Dim nuevafila As DataRow = tabla_datos.NewRow
                    ' Unary minus on the formatted text converts it to a number under the current
                    ' regional settings, so amounts from this query are stored as negatives.
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = -FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True)
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
                    tabla_datos.Rows.Add(nuevafila)
                Loop

                cadenaSQL = StringTable.SeleccionaTextoCarpeta(66453)
                lector = ObjConexionBD.ConsultaBD_DataTableReader(cadenaSQL)
                Do While lector.Read()
                    Dim nuevafila As DataRow = tabla_datos.NewRow
                    ' This query reads its amount from a different column than the queries above,
                    ' but it takes the date-like value from the same column.
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(31949)), ReportQueries.StoredNumber, TriState.True)
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
                    nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
                    tabla_datos.Rows.Add(nuevafila)
                Loop

                ' Every local reader has been fully read by this point, so closing the connection
                ' here loses no rows.
                con.Dispose()
            End If

        End If

        ' The main database gets the same queries and signs as the local one, so both sources add
        ' rows to the same table.
        cadenaSQL = StringTable.SeleccionaTextoCarpeta(64846)
        lector = Me.QueryConnection.ConsultaBD_DataTableReader(cadenaSQL)

        Do While lector.Read()
            Dim nuevafila As DataRow = tabla_datos.NewRow
            nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
            nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
            nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
            tabla_datos.Rows.Add(nuevafila)
        Loop

        ' This query has no counterpart in the local section.
        cadenaSQL = StringTable.SeleccionaTextoCarpeta(66643)
        lector = Me.QueryConnection.ConsultaBD_DataTableReader(cadenaSQL)

        Do While lector.Read()
            Dim nuevafila As DataRow = tabla_datos.NewRow
            nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True), ReportQueries.StoredNumber, TriState.True)
            nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
            nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
            tabla_datos.Rows.Add(nuevafila)
        Loop

        If Me.FullList Then
            cadenaSQL = StringTable.SeleccionaTextoCarpeta(65301)
            lector = Me.QueryConnection.ConsultaBD_DataTableReader(cadenaSQL)

            Do While lector.Read()
                Dim nuevafila As DataRow = tabla_datos.NewRow
                nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True)
                nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
                nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
                tabla_datos.Rows.Add(nuevafila)
            Loop
        End If


        cadenaSQL = StringTable.SeleccionaTextoCarpeta(66043)
        lector = Me.QueryConnection.ConsultaBD_DataTableReader(cadenaSQL)

        Do While lector.Read()
            Dim nuevafila As DataRow = tabla_datos.NewRow
            nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = -FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(1779)), ReportQueries.StoredNumber, TriState.True)
            nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
            nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
            tabla_datos.Rows.Add(nuevafila)
        Loop

        cadenaSQL = StringTable.SeleccionaTextoCarpeta(66453)
        lector = Me.QueryConnection.ConsultaBD_DataTableReader(cadenaSQL)
        Do While lector.Read()
            Dim nuevafila As DataRow = tabla_datos.NewRow
            nuevafila(StringTable.SeleccionaTextoCarpeta(1760)) = FormatNumber(lector(StringTable.SeleccionaTextoCarpeta(31949)), ReportQueries.StoredNumber, TriState.True)
            nuevafila(StringTable.SeleccionaTextoCarpeta(1802)) = lector(StringTable.SeleccionaTextoCarpeta(65282))
            nuevafila(StringTable.SeleccionaTextoCarpeta(1844)) = Me.Anyo1
            tabla_datos.Rows.Add(nuevafila)
        Loop


        ' Every added row is in the Added state, so Update sends one INSERT per row. If it throws,
        ' the two statements below never run.
        Dim filasactualizadas As Integer = dataAdapter.Update(tabla_datos)



        ' Apostrophes in NombreTienda are doubled so the name can sit inside an SQL string
        ' literal. ToShortDateString formats the dates with the current culture, so their text
        ' follows the regional settings.
        Dim res As Integer = Me.WriteConnection.GrabacionBD(StringTable.SeleccionaTextoCarpeta(6165) & Replace(Me.NombreTienda, "'", "''") & StringTable.SeleccionaTextoCarpeta(6226) & Me.StartDate.ToShortDateString() & StringTable.SeleccionaTextoCarpeta(6291) & Me.EndDate.ToShortDateString() & StringTable.SeleccionaTextoCarpeta(53734) & Me.StartDate.ToShortDateString() & StringTable.SeleccionaTextoCarpeta(53801) & Me.EndDate.ToShortDateString() & StringTable.SeleccionaTextoCarpeta(39354))
        Dim res_actualiza_cabecera As Integer = Me.WriteConnection.GrabacionBD(StringTable.SeleccionaTextoCarpeta(6359) & Me.Titulo & StringTable.SeleccionaTextoCarpeta(58232))


    End Sub

End Class
