' Looks up the current counter for a document type, strips leading dashes from text, opens one of
' two agenda windows, and fills a notices grid for one customer. GetNumeroCaja picks the query
' from the document type, binds the same cleaned parameter one or more times, and falls back to
' fixed values when no row or several rows match. LoadGridData reads the customer's notices,
' merges consecutive rows that share customer and name, and passes each merged group to
' LoadRowsIntoGrid.
Imports Caja
Imports System.Data.OleDb
Imports Utilidades
Imports Agenda

Namespace Global.App
Partial Module AppGlobals

    Function GetNumeroCaja(ByVal _conn As OleDbConnection,
                          ByVal Parametro As String,
                          ByVal TipoNumeroCaja As String) As Long

        Dim _Sql As String = ""
        Dim Consulta As String
        Dim NumParametros As Integer
        ' Returned unchanged when no row matches; only a single matching row replaces it with
        ' column N.
        Dim Res As Long = 48600

        Select Case TipoNumeroCaja
            Case "Ticket" : _Sql = "Ticket"
            Case "Factura" : _Sql = "Factura"
            Case "Presupuesto" : _Sql = "Presupuesto"
            Case "Pedido" : _Sql = "Pedido"
            ' Albaran shares the Pedido table, so both types read the same counter rows.
            Case "Albaran" : _Sql = "Pedido"
        End Select

        ' Apostrophes are removed before binding, so a value like "O'Neil" is looked up as
        ' "ONeil".
        If Parametro.Contains("'") = True Then Parametro = Parametro.Replace("'", "")

        If TipoNumeroCaja = "Factura" Then
            ' The Factura query has three placeholders, each bound to the same Parametro value
            ' below.
            Consulta = "SELECT * FROM NumeroCaja INNER Join Factura On NumeroCaja.Parametro = ? AND Factura.Parametro = ? WHERE NumeroCaja.Parametro = ?"

            ' Either SQL Server provider name in the global connection string selects the variant
            ' that also requires the Factura and NumeroCaja parameters to match.
            If LCase(Database._conexion.ConnectionString).Contains("sqlclient") Or LCase(Database._conexion.ConnectionString).Contains("sqloledb") Then
                Consulta = "SELECT * FROM NumeroCaja INNER Join Factura On NumeroCaja.Parametro = ? AND Factura.Parametro = ? WHERE NumeroCaja.Parametro = ? AND Factura.Parametro = NumeroCaja.Parametro"
            End If
            NumParametros = 3
        Else
            ' The table name comes from the Select Case above and is concatenated into the SQL,
            ' while Parametro stays a bound parameter.
            Consulta = "SELECT * FROM NumeroCaja INNER Join " & _Sql & " On " & _Sql & ".Parametro = NumeroCaja.Parametro WHERE NumeroCaja.TipoCaja = '" & _Sql & "' AND NumeroCaja.Parametro = ?"
            NumParametros = 1
        End If

        Dim _Consulta As New DataSet
        Dim _DataAdapter As New OleDbDataAdapter(Consulta, _conn)
        ' OLE DB placeholders are positional, so the value is added once for each "?" in the
        ' chosen query.
        For p = 1 To NumParametros
            _DataAdapter.SelectCommand.Parameters.AddWithValue("?", Parametro)
        Next
        Dim Lista_SQL As Integer = _DataAdapter.Fill(_Consulta)

        If _Consulta.Tables(0).Rows.Count > 0 Then
            ' Several matching rows mean the counter is ambiguous; their Nombre values are listed
            ' in the message, and the result becomes 48604 whichever button is pressed.
            If _Consulta.Tables(0).Rows.Count > 1 Then
                Dim _Añadir As String = ""
                For q = 0 To _Consulta.Tables(0).Rows.Count - 1
                    _Añadir = _Añadir & vbCrLf & _Consulta.Tables(0).Rows(q)("Nombre")
                Next
                Dim Mens As MsgBoxResult = MsgBox("Existe un problema en la numeración de la base de datos." & vbCrLf &
                                                  "Comuníquese con el soporte técnico indicando el número:" & vbCrLf &
                                                  "" & vbCrLf &
                                                  "" & _Añadir & vbCrLf &
                                                  "" & vbCrLf &
                                                  "A continuación lo redirigiremos a una ventana para la corrección del problema," & vbCrLf &
                                                  "si sabe lo que hace pulse aceptar para reparar el error" & vbCrLf &
                                                  "en caso contrario pulse cancelar.", vbOKCancel, "Reparar Número Caja")

                Res = 48604
            Else : Res = _Consulta.Tables(0).Rows(0)("N")
            End If
        End If

        ' For tickets, the ambiguous-row value 48604 is turned back into the default 48600.
        If TipoNumeroCaja = "Ticket" Then If Res = 48604 Then Res = 48600
        Return Res
    End Function

    Public Function SkipLeadingChars(ByVal Ventana As String) As String
        Dim Contador As Integer = 1
        Dim Salir As Boolean = True

        ' The loop stops one character before the end, so the last character is always kept:
        ' "--abc" returns "abc", while "---" returns "-".
        While Contador < Len(Ventana) And Salir = True
            If Mid(Ventana, Contador, 1) = "-" Then
                Contador = Contador + 1
            Else
                Salir = False
            End If
        End While

        SkipLeadingChars = Mid(Ventana, Contador)
    End Function


    Public Sub ShowAgendaForm(ByVal _Conna As OleDbConnection)
        ' Both branches pass the same five arguments to the form's Instance method and differ only
        ' in which form is opened.
        If MaxItems = 48832 Then
            Dim _Formulario_Resultado As frm_Citas
            _Formulario_Resultado = frm_Citas.Instance(_Conna, BusinessName, BusinessCode, FormResizer, DocumentPrefix)
            _Formulario_Resultado.Show()
        Else
            Dim _Formulario_Resultado As frm_General
            _Formulario_Resultado = frm_General.Instance(_Conna, BusinessName, BusinessCode, FormResizer, DocumentPrefix)
            _Formulario_Resultado.Show()
        End If
    End Sub

    Public Sub LoadGridData(ByVal _conn As OleDbConnection, ByVal Cliente As Long, ByVal LbAvisos As DataGridView, ByVal TipoFicha As String)
        Dim cont As Long = 0
        Dim elrecordset As New DataSet
        Dim ElAdaptadorAvisos As OleDbDataAdapter
        Dim Sql As String
        Dim ClienteAnt As String = ""
        Dim AvisoAnt As String = ""
        Dim Aviso As String = ""
        Dim t_Avisos As String = ""
        Dim Observ As String = ""
        Dim Ticket As String = ""

        ' With InsertFlag set, CodigoInterno stands in for Nombre and rows are also filtered by
        ' TipoFicha through a bound parameter; otherwise TipoFicha is ignored.
        If InsertFlag = True Then
            Sql = "SELECT  Aviso.Id, CodigoInterno as Nombre, Aviso , Cliente.N as Cliente, Ticket, Fecha FROM Aviso, Cliente WHERE Aviso.Cliente =Cliente.N and ( Cliente.N =" & Cliente & " ) and TipoFicha = ? ORDER BY Cliente.Nombre ASC"
        Else
            Sql = "SELECT  Aviso.Id, Nombre, Aviso , Cliente.N as Cliente, Ticket, Fecha FROM Aviso, Cliente WHERE Aviso.Cliente =Cliente.N and ( Cliente.N =" & Cliente & " ) ORDER BY Cliente.Nombre ASC"
        End If


        ElAdaptadorAvisos = New OleDbDataAdapter(Sql, _conn)
        If InsertFlag = True Then ElAdaptadorAvisos.SelectCommand.Parameters.AddWithValue("?", TipoFicha)
        elrecordset.Reset()
        Dim Lista_SQL As Integer = ElAdaptadorAvisos.Fill(elrecordset, "RegistrosAvi")
        ' The grid is cleared even when the query returns nothing, and its columns are set up only
        ' when rows exist.
        LbAvisos.Rows.Clear()

        If elrecordset.Tables("RegistrosAvi").Rows.Count > 0 Then
            LbAvisos.ColumnCount = 3
            LbAvisos.Columns(0).Visible = False
            LbAvisos.Columns(1).Visible = True
            LbAvisos.Columns(2).Visible = True
            LbAvisos.ColumnHeadersVisible = True
            LbAvisos.RowHeadersVisible = True
            LbAvisos.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            While cont < elrecordset.Tables("RegistrosAvi").Rows.Count
                Dim CaC As String = IIf(IsDBNull(elrecordset.Tables("RegistrosAvi").Rows(cont)("Cliente")), "", elrecordset.Tables("RegistrosAvi").Rows(cont)("Cliente"))
                Dim CaC2 As String = IIf(IsDBNull(elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre")), "", elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre"))
                ' Rows with the same customer and name as the previous row extend the current
                ' group's Id text instead of starting a new grid row.
                If ClienteAnt = CaC And AvisoAnt = CaC2 Then
                    ' An Id from a row whose Ticket is 1 starts on a new line; any other Id is
                    ' appended with no separator.
                    If elrecordset.Tables("RegistrosAvi").Rows(cont)("Ticket") = 1 Then
                        t_Avisos = t_Avisos & vbCrLf
                    End If
                    t_Avisos = t_Avisos & elrecordset.Tables("RegistrosAvi").Rows(cont)("Id")

                Else
                    ' The first row always comes here, so this call first receives the empty
                    ' starting values before any group has been built.
                    LoadRowsIntoGrid(t_Avisos, ClienteAnt, Observ, LbAvisos, Ticket)
                    Observ = elrecordset.Tables("RegistrosAvi").Rows(cont)("Aviso")
                    ClienteAnt = elrecordset.Tables("RegistrosAvi").Rows(cont)("Cliente")
                    AvisoAnt = IIf(IsDBNull(elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre")), "", elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre"))
                    ' The label joins the name, or "Sin nombre", with the first ten characters of
                    ' the date text, or "Sin fecha".
                    Ticket = IIf(IsDBNull(elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre")), "Sin nombre", elrecordset.Tables("RegistrosAvi").Rows(cont)("Nombre")) & " - " & Mid(IIf(IsDBNull(elrecordset.Tables("RegistrosAvi").Rows(cont)("Fecha")), "Sin fecha", elrecordset.Tables("RegistrosAvi").Rows(cont)("Fecha")), 1, 10)
                    t_Avisos = elrecordset.Tables("RegistrosAvi").Rows(cont)("Id")
                End If

                cont = cont + 1
            End While
            ' Flushes the last group, which the loop never passes on because no later row differs
            ' from it.
            LoadRowsIntoGrid(t_Avisos, ClienteAnt, Observ, LbAvisos, Ticket)

        End If

    End Sub

End Module
End Namespace
