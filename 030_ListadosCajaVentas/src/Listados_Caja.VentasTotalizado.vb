' Builds the cash report's sales total and, along the way, accumulates amounts per payment method
' into fPago and deposit amounts into totalDeposito. The same sales query and row loop run up to
' twice: first against the auxiliary Access database ContaJoyas2010.mdb, when HaMigrado is set and
' the range starts on or before fechaMigracion, then against the main connection bd. Each sale
' adds its ImporteFinal to totalDia, and each customer's outstanding debt is subtracted once per
' pass. fPago, totalDia and totalDeposito are class members, so the second pass adds to whatever
' the first pass left in them.
Imports Utilidades.CadenasString

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Returns one formatted line holding totalDia. totalDia is only added to here, never reset, so
    ''' callers must set its starting value before calling.
    ''' </summary>
    Private Function ObtenerVentasTotalizado() As String
        Dim Query As String = ""
        Dim dr As System.Data.DataTableReader
        Dim TextoVentas As String = ""
        Dim contador As Integer
        Dim FormaAnterior As Integer = 1000
        Dim Totalforma As Double = 0
        Dim Primeraforma As Boolean = False
        ' Holds the pagosvales sum for a payment method the first time that method enters fPago.
        Dim total_ini As Double

        If HaMigrado Then
            ' A Desde later than fechaMigracion skips the auxiliary database and goes straight to
            ' the main pass.
            If Not Desde > fechaMigracion Then
                Dim bd_auxiliar As String = "ContaJoyas2010.mdb"
                ' If the file is missing from the BBDD folder next to the executable, the first
                ' pass is skipped without error.
                If System.IO.File.Exists(Application.StartupPath & "\BBDD\" & bd_auxiliar) Then
                    Dim bd2 As Utilidades.ConexionBD
                    Dim conex As System.Data.OleDb.OleDbConnection
                    Dim citastr As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data source=" & Application.StartupPath & "\BBDD\" & bd_auxiliar & ";Persist Security Info=False"
                    conex = New System.Data.OleDb.OleDbConnection(citastr)
                    If conex.State = ConnectionState.Closed Then conex.Open()
                    bd2 = New Utilidades.ConexionBD(conex)
                    ' The Finally disposes the connection even when a query or conversion throws.
                    ' The exception still reaches the caller.
                    Try

                    ' Date bounds go through cdate using formatoFecha. A TerminalListado of -1 or
                    ' less means all terminals.
                    Query = "SELECT * from CABECVENTAS  WHERE (((CABECVENTAS.FECHA) Between cdate('" & Format(Desde, formatoFecha) & "') AND cdate('" & Format(Hasta, formatoFecha) & "'))" & IIf(TerminalListado > -1, " AND CABECVENTAS.TERMINAL =" & TerminalListado, "") & ")"
                    ' A numCierre of -1 means no closure filter.
                    If numCierre > -1 Then Query = Query & " AND NUMCIERRE =" & numCierre
                    ' In Access LIKE, # matches one digit and * matches any run of characters, so
                    ' tiendaSel "T1" keeps values such as "T15A". Single quotes are doubled so the
                    ' literal stays intact.
                    If tiendaSel <> "" Then Query = Query & " AND  CABECVENTAS.CAJA like '" & tiendaSel.Replace("'", "''") & "#*' AND NUMSERIE Like '" & tiendaSel.Replace("'", "''") & "#*'"
                    Query = Query & " ORDER BY CABECVENTAS.FECHA , CABECVENTAS.HORA "
                    dr = bd2.ConsultaBD_DataTableReader(Query)
                    ' Customers already charged their debt in this pass. The main pass uses its
                    ' own list, so a customer with sales in both databases is checked once in each
                    ' pass.
                    Dim clientesDeuda As New List(Of Object)
                    While dr.Read

                        If Me.impuestoincluido Then
                            ' The second argument is the literal text "numserie" when
                            ' FacturasPeruChile or Doblenumeracion is set, and empty otherwise.
                            TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), IIf(FacturasPeruChile Or Doblenumeracion, "numserie", ""), dr.Item("importefinal"), Me.numCaracteresImp, False, False) & vbCrLf
                            totalDia += dr.Item("importefinal")
                        Else
                            TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), IIf(FacturasPeruChile Or Doblenumeracion, "numserie", ""), dr.Item("ImporteFinal"), Me.numCaracteresImp, False, False) & vbCrLf
                            totalDia += dr.Item("ImporteFinal")

                        End If
                        Dim adeudado As Double = 0
                        ' The debt is looked up once per customer, so a customer with several
                        ' sales in the range is deducted only once.
                        If Not clientesDeuda.Contains(dr.Item("idcliente")) AndAlso Principal.tiene_deuda(bd2, dr.Item("idcliente"), adeudado, False) Then
                            clientesDeuda.Add(dr.Item("idcliente"))
                            ' The debt appears as a negative detail line against that customer's
                            ' first invoice in the date order.
                            TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), " (deuda)", -adeudado, Me.numCaracteresImp, False, False) & vbCrLf
                            totalDia -= adeudado
                        End If

                        FormaAnterior = dr.Item("Formapago")

                        ' A method 3 sale is split across several methods: each fpagoscabfac row
                        ' for the invoice adds its Total_Pagado to fPago under its
                        ' codigo_forma_pago key.
                        If dr.Item("Formapago") = 3 Then 'Vale/entrega Cuenta  

                            Dim dr2 As System.Data.DataTableReader
                            dr2 = bd2.ConsultaBD_DataTableReader("SELECT    MP.* " & _
                                                                "From   [fpagoscabfac]  as MP " & _
                                                                "WHERE MP.[numfactura] = " & dr.Item("numfactura"))

                            While dr2.Read
                                ' The first time a code appears it is inserted; later rows add to
                                ' its running total.
                                If Not fPago.Keys.Contains(dr2.Item("codigo_forma_pago")) Then
                                    fPago.Add(dr2.Item("codigo_forma_pago"), dr2.Item("Total_Pagado"))
                                Else
                                    fPago(dr2.Item("codigo_forma_pago")) = fPago(dr2.Item("codigo_forma_pago")) + dr2.Item("Total_Pagado")
                                End If
                            End While

                        ElseIf dr.Item("formapago") = 4 Then 'deposito

                            ' A method 4 sale goes only to totalDeposito and never to fPago.
                            totalDeposito += dr.Item("ImporteFinal")

                        ElseIf dr.Item("Importesimulado") > 0 Then '### 6/09/16
                            ' Only sales with other methods and a positive Importesimulado reach
                            ' this branch. All remaining rows count toward totalDia only.
                            Dim ImporteVenta As Double
                            If impuestoincluido Then
                                ImporteVenta = dr.Item("ImporteFinal")
                            Else
                                ImporteVenta = dr.Item("ImporteFinal")
                            End If
                            ' Amounts already invoiced (ImporteFacAlb) and paid on account
                            ' (acuenta) are subtracted. A conversion error is swallowed and keeps
                            ' whatever was subtracted before it. Example: ImporteFinal 100,
                            ' ImporteFacAlb 30 and acuenta 20 give 50.
                            Try
                                'restar importes contra facturas, si no hay importe facurado el total es=importevenat
                                If Not IsDBNull(dr.Item("ImporteFacAlb")) AndAlso dr.Item("ImporteFacAlb") > 0 Then
                                    ImporteVenta -= dr.Item("ImporteFacAlb")
                                End If

                                Dim dacuenta As Double = 0
                                If Not IsDBNull(dr.Item("acuenta")) Then
                                    dacuenta = dr.Item("acuenta")
                                End If

                                If dacuenta > 0 Then
                                    ImporteVenta -= dacuenta
                                End If

                            Catch ex As Exception

                            End Try

                            ' The name lookup uses the main connection bd even in this pass. Keys
                            ' here are names, while the method 3 branch uses codes as keys.
                            Dim nom_forma_pago As String = Principal.obtenerNomFormaPagoXCodigo(bd, dr.Item("formapago"))

                            ' Only when a name first enters fPago are that method's pagosvales
                            ' amounts for the range added on top of the sale.
                            If Not fPago.Keys.Contains(nom_forma_pago) Then
                                Dim query3 As String
                                ' NUMSERIE is matched against "-2" followed by the method code, so
                                ' formapago 1 looks for "-21".
                                query3 = "SELECT     MP.FECHA, MP.NUMFACTURA, MP.IMPORTE, MP.NUMSERIE, MP.IDTIENDA, MP.TERMINAL FROM         pagosvales AS MP WHERE     (MP.NUMSERIE = '" & CStr(-2) & "" & dr.Item("formapago") & "') AND (MP.FECHA Between cdate('" & Format(Desde, formatoFecha) & "') AND cdate('" & Format(Hasta, formatoFecha) & "'))"

                                Dim dr3 As System.Data.DataTableReader
                                dr3 = bd2.ConsultaBD_DataTableReader(query3)
                                ' The sum is reset for each new method name, so amounts from
                                ' different methods never mix.
                                total_ini = 0
                                While dr3.Read
                                    total_ini = dr3.Item("IMPORTE") + total_ini
                                End While

                                ImporteVenta += total_ini
                                fPago.Add(nom_forma_pago, ImporteVenta)
                            Else
                                ' Later sales under the same name add only their own ImporteVenta.
                                fPago(nom_forma_pago) = fPago(nom_forma_pago) + ImporteVenta
                            End If

                        End If
                    End While

                    ' The reader is closed before the Finally disposes its connection.
                    dr.Close()
                    Finally
                        conex.Dispose()
                    End Try
                End If
            End If
        End If


        ' Main pass: the same filters as above, read through bd, which this method neither opens
        ' nor disposes.
        Query = "SELECT * from CABECVENTAS  WHERE (((CABECVENTAS.FECHA) Between cdate('" & Format(Desde, formatoFecha) & "') AND cdate('" & Format(Hasta, formatoFecha) & "'))" & IIf(TerminalListado > -1, " AND CABECVENTAS.TERMINAL =" & TerminalListado, "") & ")"
        If numCierre > -1 Then Query = Query & " AND NUMCIERRE =" & numCierre
        If tiendaSel <> "" Then Query = Query & " AND  CABECVENTAS.CAJA like '" & tiendaSel.Replace("'", "''") & "#*' AND NUMSERIE Like '" & tiendaSel.Replace("'", "''") & "#*'"
        Query = Query & " ORDER BY CABECVENTAS.FECHA , CABECVENTAS.HORA "
        dr = bd.ConsultaBD_DataTableReader(Query)
        ' This is a new list, so customers charged in the auxiliary pass are checked again here.
        Dim clientesDeuda2 As New List(Of Object)
        While dr.Read

            If Me.impuestoincluido Then
                TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), IIf(FacturasPeruChile Or Doblenumeracion, "numserie", ""), dr.Item("importefinal"), Me.numCaracteresImp, False, False) & vbCrLf
                totalDia += dr.Item("importefinal")
            Else
                TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), IIf(FacturasPeruChile Or Doblenumeracion, "numserie", ""), dr.Item("ImporteFinal"), Me.numCaracteresImp, False, False) & vbCrLf
                totalDia += dr.Item("ImporteFinal")

            End If
            Dim adeudado2 As Double = 0
            ' Each customer is checked once in this pass, and the debt line goes to the first
            ' matching sale.
            If Not clientesDeuda2.Contains(dr.Item("idcliente")) AndAlso Principal.tiene_deuda(bd, dr.Item("idcliente"), adeudado2, False) Then
                clientesDeuda2.Add(dr.Item("idcliente"))
                TextoVentas &= Me.TextoDetalle(dr.Item("Numfactura"), " (deuda)", -adeudado2, Me.numCaracteresImp, False, False) & vbCrLf
                totalDia -= adeudado2
            End If

            FormaAnterior = dr.Item("Formapago")

            ' The same method 3 split as in the auxiliary pass, with the rows read from bd.
            If dr.Item("Formapago") = 3 Then 'Vale/entrega Cuenta  

                Dim dr2 As System.Data.DataTableReader
                dr2 = bd.ConsultaBD_DataTableReader("SELECT    MP.* " & _
                                                    "From   [fpagoscabfac]  as MP " & _
                                                    "WHERE MP.[numfactura] = " & dr.Item("numfactura"))

                While dr2.Read
                    If Not fPago.Keys.Contains(dr2.Item("codigo_forma_pago")) Then
                        fPago.Add(dr2.Item("codigo_forma_pago"), dr2.Item("Total_Pagado"))
                    Else
                        fPago(dr2.Item("codigo_forma_pago")) = fPago(dr2.Item("codigo_forma_pago")) + dr2.Item("Total_Pagado")
                    End If

                End While

            ElseIf dr.Item("formapago") = 4 Then 'deposito

                ' Deposits from both passes build up in the same totalDeposito.
                totalDeposito += dr.Item("ImporteFinal")

            ElseIf dr.Item("Importesimulado") > 0 Then '### 6/09/16
                Dim ImporteVenta As Double
                If impuestoincluido Then
                    ImporteVenta = dr.Item("ImporteFinal")
                Else
                    ImporteVenta = dr.Item("ImporteFinal")

                End If
                ' The same deductions as in the auxiliary pass, with errors swallowed in the same
                ' way.
                Try
                    If Not IsDBNull(dr.Item("ImporteFacAlb")) AndAlso dr.Item("ImporteFacAlb") > 0 Then
                        ImporteVenta -= dr.Item("ImporteFacAlb")
                    End If
                    Dim dacuenta As Double = 0
                    If Not IsDBNull(dr.Item("acuenta")) Then
                        dacuenta = dr.Item("acuenta")
                    End If

                    If dacuenta > 0 Then
                        ImporteVenta -= dacuenta
                    End If
                Catch ex As Exception

                End Try

                Dim nom_forma_pago As String = Principal.obtenerNomFormaPagoXCodigo(bd, dr.Item("formapago"))

                ' fPago may already hold this name from the auxiliary pass. In that case the
                ' pagosvales sum is not added again.
                If Not fPago.Keys.Contains(nom_forma_pago) Then
                    Dim query3 As String
                    query3 = "SELECT     MP.FECHA, MP.NUMFACTURA, MP.IMPORTE, MP.NUMSERIE, MP.IDTIENDA, MP.TERMINAL FROM         pagosvales AS MP WHERE     (MP.NUMSERIE = '" & CStr(-2) & "" & dr.Item("formapago") & "') AND (MP.FECHA Between cdate('" & Format(Desde, formatoFecha) & "') AND cdate('" & Format(Hasta, formatoFecha) & "'))"
                    Dim dr3 As System.Data.DataTableReader
                    ' The pagosvales query filters only by method and date, not by terminal,
                    ' closure or store.
                    dr3 = bd.ConsultaBD_DataTableReader(query3)
                    total_ini = 0
                    While dr3.Read
                        total_ini = dr3.Item("IMPORTE") + total_ini
                    End While

                    ImporteVenta += total_ini
                    fPago.Add(nom_forma_pago, ImporteVenta)
                Else
                    fPago(nom_forma_pago) = fPago(nom_forma_pago) + ImporteVenta
                End If

            End If
        End While

        ' Closing the reader here leaves bd itself open for the caller.
        dr.Close()
        ' This assignment replaces the accumulated text, so the result holds only this total line.
        ' What lasts from the loops is their effect on totalDia, fPago and totalDeposito.
        TextoVentas = Me.TextoDetalle("", " Total Día (con Impuestos)", totalDia, Me.numCaracteresImp, False, Me.CierreCiego)
        Return TextoVentas
    End Function


End Class
