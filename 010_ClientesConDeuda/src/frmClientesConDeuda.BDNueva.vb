' Copies the courtesy tag rows tied to one sale or ticket number from the Jet database
' BD_PlazasCasetas.mdb into the local database through AppState.Database2. PasarABDNueva reads the
' parked-tag table first and then the charges table, choosing the ticket or sale variant of each
' from esboleta. For each source row it builds one positional INSERT text, using TextoSQL for
' quoted values. The Jet connection lives only for the duration of one call.
Imports System.Data.OleDb
Imports System.IO
Imports Utilidades
Imports LocucionVoz
Imports EnvioMensajes
Imports Ticket
Imports PanelTactil
Imports Holders

Partial Public Class frmClientesConDeuda
    Inherits Form

    ''' <summary>
    ''' numventa is appended as a number to both WHERE clauses. When esboleta is True the parked-tag
    ''' query filters on Numboleta, while the charges query still filters on NumVenta.
    ''' </summary>
    Sub PasarABDNueva(numventa As Long, esboleta As Boolean)

        Dim nombreBDNueva As String = "BD_PlazasCasetas.mdb"
        ' When the database file is absent under the startup folder's BD subfolder, the method
        ' returns without reading or inserting anything and without reporting it.
        If File.Exists(Application.StartupPath & "\BD\" & nombreBDNueva) Then

            Dim CadenaConexión As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\BD\" + nombreBDNueva + ";Jet OLEDB:Database Password=<password>"

            Dim ConBDNueva As OleDbConnection = New OleDbConnection(CadenaConexión)
            Try
            ' A connection created on the line above is always closed at this point, so this
            ' branch always opens it.
            If ConBDNueva.State = ConnectionState.Closed Then
                ConBDNueva.Open()
            End If
            Dim BdNueva As New ConexionBD(ConBDNueva)


            ' The boleta table is selected by replacing the whole query text, so both variants
            ' must expose the column names read in the loop below.
            Dim querytagest As String = "select * FROM Tbl_TagsEstacionadosCortesia WHERE NumVenta="
            If esboleta Then
                querytagest = "select * FROM Tbl_TagsEstacionadosBoletasCortesia WHERE Numboleta="
            End If
            Dim drectagest As DataTableReader = BdNueva.ConsultaBD_DataTableReader(querytagest & numventa)

            ' Each source row produces exactly one local insert. Zero matching rows means no
            ' inserts and no error.
            While drectagest.Read

                ' The VALUES list has no column names, so the target table's column order must
                ' match the order in which the values are appended below.
                Dim sql_tagest As String = "INSERT INTO Tbl_TagsEstacionadosCortesia VALUES ("

                sql_tagest += drectagest("NumDispositivo") & ","
                ' IIf evaluates both branches before choosing, so TextoSQL also runs on DBNull
                ' values. Convert.ToString(DBNull.Value) yields an empty string, which is why the
                ' discarded branch raises no error.
                sql_tagest += IIf(IsDBNull(drectagest("B10")), 0, (drectagest("B10"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("NumVenta")), 0, (drectagest("NumVenta"))) & ","
                ' The source row's own time is not copied here. The current time in short format,
                ' which depends on the culture, is written instead, for example '14:05'.
                sql_tagest += "'" + DateTime.Now.ToShortTimeString + "'" + ","
                sql_tagest += IIf(IsDBNull(drectagest("BloqueTag")), 0, (drectagest("BloqueTag"))) & ","
                ' Autoest is normalised to 0 or 1, so a source value of 2 becomes 0. AndAlso stops
                ' the comparison from running on DBNull. The charges loop copies Autoest unchanged
                ' instead.
                sql_tagest += IIf(Not IsDBNull(drectagest("Autoest")) AndAlso drectagest("Autoest") = 1, 1, 0) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Ruta")), "Null", TextoSQL(drectagest("Ruta"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("LecturaCarril")), 0, (drectagest("LecturaCarril"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("CodigoOBU")), 0, (drectagest("CodigoOBU"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("A")), 0, (drectagest("A"))) & ","
                ' Hora has no DBNull check, so a null value is written as an empty quoted string
                ' rather than Null.
                sql_tagest += TextoSQL(drectagest("Hora")) & ","
                sql_tagest += IIf(IsDBNull(drectagest("CodSubClaseVeh")), 0, (drectagest("CodSubClaseVeh"))) & ","
                sql_tagest += TextoSQL(drectagest("CodigoPasoBDSaliente")) & ","
                sql_tagest += IIf(IsDBNull(drectagest("NumeroPasoSaliente")), 0, (drectagest("NumeroPasoSaliente"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Id")), 0, (drectagest("Id"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("IdCategoria")), "Null", TextoSQL(drectagest("IdCategoria"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("SentidoRegistro")), 0, (drectagest("SentidoRegistro"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("F")), "Null", TextoSQL(drectagest("F"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("GH")), "Null", TextoSQL(drectagest("GH"))) & ","
                ' A fixed empty string fills this column position, and it is not read from the
                ' source.
                sql_tagest += "'',"
                sql_tagest += IIf(IsDBNull(drectagest("CodBarras")), "Null", TextoSQL(drectagest("CodBarras"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("EstadoLectura")), 0, (drectagest("EstadoLectura"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("CodigoEnvio")), "0", TextoSQL(drectagest("CodigoEnvio"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("VIP")), 0, (drectagest("VIP"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Neumaticos")), "Null", TextoSQL(drectagest("Neumaticos"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Tu")), "Null", TextoSQL(drectagest("Tu"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Cat")), "Null", TextoSQL(drectagest("Cat"))) & ","
                ' The trailing ,'' appends a second fixed empty-string column directly after
                ' TDepartamento. A null TDepartamento becomes '' rather than Null.
                sql_tagest += IIf(IsDBNull(drectagest("TDepartamento")), "''", TextoSQL(drectagest("TDepartamento"))) & ",''," 'TDepartamento
                sql_tagest += IIf(IsDBNull(drectagest("Cortesia")), 0, (drectagest("Cortesia"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("PeajeNormal")), 0, (drectagest("PeajeNormal"))) & ","
                sql_tagest += IIf(IsDBNull(drectagest("Huella")), 0, (drectagest("Huella"))) & ","
                ' The last value has no trailing comma, so the closing parenthesis can follow it
                ' directly.
                sql_tagest += IIf(IsDBNull(drectagest("Excento")), 0, (drectagest("Excento"))) & ""

                sql_tagest += ")"

                ' The table name passed to Insert_BD_Local follows esboleta, while the statement
                ' text itself is built the same way in both cases.
                If esboleta = True Then
                    AppState.Database2.Insert_BD_Local("Tbl_TagsEstacionadosBoletasCortesia", sql_tagest, "", True, "")
                Else
                    AppState.Database2.Insert_BD_Local("Tbl_TagsEstacionadosCortesia", sql_tagest, "", True, "")
                End If


            End While
            ' The reader is closed before the second query runs on the same ConexionBD.
            drectagest.Close()

            ' In the charges phase both table variants filter on NumVenta.
            Dim querycobros As String = "select * FROM Tbl_TagsCobrosCortesia WHERE NumVenta="
            If esboleta Then
                querycobros = "select * FROM Tbl_TagsBoletasCobrosCortesia WHERE NumVenta="
            End If
            Dim drectagcobros As DataTableReader = BdNueva.ConsultaBD_DataTableReader(querycobros & numventa)

            While drectagcobros.Read


                ' The charges INSERT is assembled in the same column order as the parked-tag one.
                ' The only difference is the raw Autoest copy, so keep both sequences aligned when
                ' the schema changes.
                Dim sql_tagcobro As String = "INSERT INTO Tbl_TagsCobrosCortesia VALUES  ("

                sql_tagcobro += drectagcobros("NumDispositivo") & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("B10")), 0, (drectagcobros("B10"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("NumVenta")), 0, (drectagcobros("NumVenta"))) & ","
                sql_tagcobro += "'" + DateTime.Now.ToShortTimeString + "'" + ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("BloqueTag")), 0, (drectagcobros("BloqueTag"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Autoest")), 0, (drectagcobros("Autoest"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Ruta")), "Null", TextoSQL(drectagcobros("Ruta"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("LecturaCarril")), 0, (drectagcobros("LecturaCarril"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("CodigoOBU")), 0, (drectagcobros("CodigoOBU"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("A")), 0, (drectagcobros("A"))) & ","
                ' As with the parked-tag copy, a null Hora or CodigoPasoBDSaliente ends up as ''
                ' because TextoSQL turns DBNull into an empty string.
                sql_tagcobro += TextoSQL(drectagcobros("Hora")) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("CodSubClaseVeh")), 0, (drectagcobros("CodSubClaseVeh"))) & ","
                sql_tagcobro += TextoSQL(drectagcobros("CodigoPasoBDSaliente")) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("NumeroPasoSaliente")), 0, (drectagcobros("NumeroPasoSaliente"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Id")), 0, (drectagcobros("Id"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("IdCategoria")), "Null", TextoSQL(drectagcobros("IdCategoria"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("SentidoRegistro")), 0, (drectagcobros("SentidoRegistro"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("F")), "Null", TextoSQL(drectagcobros("F"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("GH")), "Null", TextoSQL(drectagcobros("GH"))) & ","
                sql_tagcobro += "'',"
                sql_tagcobro += IIf(IsDBNull(drectagcobros("CodBarras")), "Null", TextoSQL(drectagcobros("CodBarras"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("EstadoLectura")), 0, (drectagcobros("EstadoLectura"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("CodigoEnvio")), "0", TextoSQL(drectagcobros("CodigoEnvio"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("VIP")), 0, (drectagcobros("VIP"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Neumaticos")), "Null", TextoSQL(drectagcobros("Neumaticos"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Tu")), "Null", TextoSQL(drectagcobros("Tu"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Cat")), "Null", TextoSQL(drectagcobros("Cat"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("TDepartamento")), "''", TextoSQL(drectagcobros("TDepartamento"))) & ",''," 'TDepartamento
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Cortesia")), 0, (drectagcobros("Cortesia"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("PeajeNormal")), 0, (drectagcobros("PeajeNormal"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Huella")), 0, (drectagcobros("Huella"))) & ","
                sql_tagcobro += IIf(IsDBNull(drectagcobros("Excento")), 0, (drectagcobros("Excento"))) & ""

                sql_tagcobro += ")"

                ' Inserts run one row at a time while the reader is open. An exception from
                ' Insert_BD_Local leaves the earlier rows already inserted and reaches the caller
                ' after Finally closes the connection.
                If esboleta = True Then
                    AppState.Database2.Insert_BD_Local("Tbl_TagsBoletasCobrosCortesia", sql_tagcobro, "", True, "")
                Else
                    AppState.Database2.Insert_BD_Local("Tbl_TagsCobrosCortesia", sql_tagcobro, "", True, "")
                End If

            End While
            drectagcobros.Close()
            Finally
            ' The connection is closed after both tables have been copied, or when a copy step fails.
            ConBDNueva.Close()
            End Try


        End If


    End Sub

    ''' <summary>
    ''' Wraps any value in single quotes and doubles the quotes inside it, so O'Neil becomes
    ''' 'O''Neil'. Nothing and DBNull both become '', which is why callers check IsDBNull first
    ''' whenever they want a SQL Null instead.
    ''' </summary>
    Private Shared Function TextoSQL(valor As Object) As String
        Return "'" & Convert.ToString(valor).Replace("'", "''") & "'"
    End Function

End Class
