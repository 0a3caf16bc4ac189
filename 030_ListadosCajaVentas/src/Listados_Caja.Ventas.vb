' Builds the sales section of a cash report as text, with one line per sales document in the Desde
' to Hasta range, optionally filtered by terminal, closure number and shop, plus a negative DEUDA
' line for a customer with earlier debt. While it builds the text it adds into shared class state:
' totalDia, totalDeposito and the fPago dictionary of amounts per payment-method name. When
' HaMigrado is set and the range starts on or before fechaMigracion, it first reads a local Access
' file, then always runs the same pass against bd. Both passes add into the same totals, which are
' never reset here.
Imports System.Data.OleDb
Imports Utilidades

Imports Listados_Caja_Ventas_Tpv

Partial Public Class Listados_Caja

    ''' <summary>
    ''' Returns the lines joined together, each ending in vbCrLf, or an empty string when neither
    ''' source yields rows.
    ''' </summary>
    Private Function ObtenerVentas() As String
        Dim strConsulta, strVentas As String
        Dim tr As DataTableReader
        Dim tot As Double

        strConsulta = ""
        strVentas = ""
        Dim serieFac As Integer = 1000
        Dim insertaDeuda As Boolean = False
        Dim deudaPoner As Double = 0

        If HaMigrado Then
            ' The Access pass covers dates before the migration; if the file is absent under the
            ' DataBase folder it is skipped without any message.
            If Desde <= fechaMigracion Then
                Dim fichaccess As String = "renrevex_items.accdb"
                If System.IO.File.Exists(Application.StartupPath & "\DataBase\" & fichaccess) Then
                    Dim bd_acc As ConexionBD
                    Dim cn As OleDbConnection
                    ' The connection uses the ACE OLEDB 12.0 provider on the file beside the
                    ' executable and is closed after the first loop.
                    Dim strcon As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\DataBase\" & fichaccess & ";Persist Security Info=False"
                    cn = New OleDbConnection(strcon)
                    If cn.State = ConnectionState.Closed Then cn.Open()
                    bd_acc = New ConexionBD(cn)
                    ' Dates go between # delimiters, which is Access date-literal syntax, using
                    ' formatoFecha; the terminal filter is added only when TerminalListado is
                    ' above -1, so -1 lists all terminals.
                    strConsulta = "select * from docventas where (docventas.fecha >=#" & Format(Desde, formatoFecha) & "# and docventas.fecha <=#" & Format(Hasta, formatoFecha) & "#)" & IIf(TerminalListado > -1, " and (docventas.terminal='" & TerminalListado & "')", "")
                    If numCierre > -1 Then
                        strConsulta = strConsulta & " and docventas.numerocierre=" & numCierre
                    End If
                    If tiendaSel <> "" Then
                        ' Single quotes are doubled so the shop name stays inside the SQL string
                        ' literal.
                        strConsulta = strConsulta & " and (docventas.tienda='" & tiendaSel.Replace("'", "''") & "' or docventas.tienda='" & tiendaSel.Replace("'", "''") & "')"
                    End If
                    ' Sorting by serie and then numfac sets the order of the printed lines.
                    strConsulta = strConsulta & " order by docventas.serie,docventas.numfac"
                    tr = bd_acc.ConsultaBD_DataTableReader(strConsulta)
                    Dim clientesDeuda As New List(Of Object)
                    While tr.Read

                        ' impuestoincluido chooses between the tax-inclusive total and totalneto
                        ' for both the printed amount and totalDia; the label is "Factura " when
                        ' FacturasPeruChile or Doblenumeracion is set, otherwise "Ticket ".
                        If impuestoincluido Then
                            strVentas = strVentas & TextoDetalle(tr("numfac"), IIf(FacturasPeruChile Or Doblenumeracion, "Factura ", "Ticket "), tr("total"), numCaracteresImp, False, CierreCiego) & vbCrLf
                            totalDia = totalDia + tr("total")
                        Else
                            strVentas = strVentas & TextoDetalle(tr("numfac"), IIf(FacturasPeruChile Or Doblenumeracion, "Factura ", "Ticket "), tr("totalneto"), numCaracteresImp, False, CierreCiego) & vbCrLf
                            totalDia = totalDia + tr("totalneto")
                        End If
                        Dim deudaAnt As Double = 0
                        ' tiene_deuda fills deudaAnt by reference. The debt is printed as a
                        ' negative amount and subtracted from the day total, once per customer.
                        If Not clientesDeuda.Contains(tr("cliente")) AndAlso Principal.tiene_deuda(bd_acc, tr("cliente"), deudaAnt, False) Then
                            clientesDeuda.Add(tr("cliente"))
                            strVentas = strVentas & TextoDetalle(tr("numfac"), "DEUDA", -deudaAnt, numCaracteresImp, False, CierreCiego) & vbCrLf
                            totalDia = totalDia - deudaAnt
                        End If
                        serieFac = tr("control")

                        ' The control column decides where the document's payment goes: 3 reads
                        ' each deposit payment from docventasdeposito, 4 adds totalneto to
                        ' totalDeposito, and any other value with effectivo above zero is treated
                        ' as a direct payment under the method named by control.
                        If tr("control") = 3 Then
                            Dim tr2 As DataTableReader = bd_acc.ConsultaBD_DataTableReader("select * from docventasdeposito where nfac=" & tr("numfac"))
                            While tr2.Read
                                ' Each Recibido amount is added under its nombreFormaPago, and a
                                ' key is created the first time a name appears.
                                If Not fPago.Keys.Contains(CStr(tr2("nombreFormaPago"))) Then
                                    fPago.Add(tr2("nombreFormaPago"), tr2("Recibido"))
                                Else
                                    fPago(tr2("nombreFormaPago")) = fPago(tr2("nombreFormaPago")) + tr2("Recibido")
                                End If
                            End While
                        ElseIf tr("control") = 4 Then
                            totalDeposito = totalDeposito + tr("totalneto")
                        ElseIf tr("effectivo") > 0 Then
                            Dim tot2 As Double
                            If impuestoincluido Then
                                tot2 = tr("total")
                            Else
                                tot2 = tr("totalneto")
                            End If
                            Dim FormaPAgo As String
                            Try
                                ' For example, a total of 50 with cambio 5 and devolucion 10
                                ' leaves 35. Any exception here is swallowed, so tot2 keeps
                                ' whatever deductions were already applied.
                                If Not IsDBNull(tr("cambio")) AndAlso tr("cambio") > 0 Then tot2 = tot2 - tr("cambio")
                                Dim devolucion As Double = 0
                                If Not IsDBNull(tr("devolucion")) Then devolucion = tr("devolucion")
                                If devolucion > 0 Then tot2 = tot2 - devolucion
                            Catch ex As Exception
                            End Try
                            ' The payment-method name is looked up from the control code through
                            ' the Access connection.
                            FormaPAgo = Principal.obtenerNomFormaPagoXCodigo(bd_acc, tr("control"))
                            ' Refunds from devoluciones with serie -2 and Numero equal to control
                            ' are summed only when fPago does not yet hold this name. Because
                            ' fPago is shared with the second pass, they are added at most once
                            ' per name. For example, a first sale of 35 with refund rows of 3 and
                            ' -8 stores 30.
                            If Not fPago.Keys.Contains(FormaPAgo) Then
                                Dim Consulta As String = "select * from devoluciones where (serie=" & -2 & " and Numero=" & tr("control") & " and fecha>=#" & Format(Desde, formatoFecha) & "# and fecha<=#" & Format(Hasta, formatoFecha) & "#)"
                                Dim tr5 As DataTableReader = bd_acc.ConsultaBD_DataTableReader(Consulta)
                                tot = 0
                                While tr5.Read
                                    tot = tr5("cantidad") + tot
                                End While
                                tot2 = tot2 + tot
                                fPago.Add(FormaPAgo, tot2)
                            Else
                                ' Later documents with the same method add only their own net
                                ' amount.
                                fPago(FormaPAgo) = fPago(FormaPAgo) + tot2
                            End If
                        End If
                    End While
                    tr.Close()
                    cn.Close()
                End If
            End If
        End If
        ' The second pass is always run against the main connection bd, using the same filters.
        strConsulta = "select * from docventas where (docventas.fecha >=#" & Format(Desde, formatoFecha) & "# and docventas.fecha <=#" & Format(Hasta, formatoFecha) & "#)" & IIf(TerminalListado > -1, " and (docventas.terminal='" & TerminalListado & "')", "")
        If numCierre > -1 Then
            strConsulta = strConsulta & " and docventas.numerocierre=" & numCierre
        End If
        If tiendaSel <> "" Then
            strConsulta = strConsulta & " and (docventas.tienda='" & tiendaSel.Replace("'", "''") & "' or docventas.tienda='" & tiendaSel.Replace("'", "''") & "')"
        End If
        strConsulta = strConsulta & " order by docventas.serie,docventas.numfac"
        tr = bd.ConsultaBD_DataTableReader(strConsulta)
        ' This list is separate from the first pass's list, so a customer with debt can get a
        ' DEUDA line in each pass.
        Dim clientesDeuda2 As New List(Of Object)
        While tr.Read

            If impuestoincluido Then
                strVentas = strVentas & TextoDetalle(tr("numfac"), IIf(FacturasPeruChile Or Doblenumeracion, "Factura ", "Ticket "), tr("total"), numCaracteresImp, False, CierreCiego) & vbCrLf
                totalDia = totalDia + tr("total")
            Else
                strVentas = strVentas & TextoDetalle(tr("numfac"), IIf(FacturasPeruChile Or Doblenumeracion, "Factura ", "Ticket "), tr("totalneto"), numCaracteresImp, False, CierreCiego) & vbCrLf
                totalDia = totalDia + tr("totalneto")
            End If
            Dim deudaAnt As Double = 0
            ' Debt is checked through bd here. As in the first pass, it is printed as a negative
            ' amount and taken off totalDia.
            If Not clientesDeuda2.Contains(tr("cliente")) AndAlso Principal.tiene_deuda(bd, tr("cliente"), deudaAnt, False) Then
                clientesDeuda2.Add(tr("cliente"))
                strVentas = strVentas & TextoDetalle(tr("numfac"), "DEUDA", -deudaAnt, numCaracteresImp, False, CierreCiego) & vbCrLf
                totalDia = totalDia - deudaAnt
            End If
            serieFac = tr("control")

            ' The routing by control code matches the first pass and adds into the same fPago and
            ' totalDeposito.
            If tr("control") = 3 Then
                Dim tr2 As DataTableReader = bd.ConsultaBD_DataTableReader("select * from docventasdeposito where nfac=" & tr("numfac"))
                While tr2.Read
                    If Not fPago.Keys.Contains(CStr(tr2("nombreFormaPago"))) Then
                        fPago.Add(tr2("nombreFormaPago"), tr2("Recibido"))
                    Else
                        fPago(tr2("nombreFormaPago")) = fPago(tr2("nombreFormaPago")) + tr2("Recibido")
                    End If
                End While
            ElseIf tr("control") = 4 Then
                totalDeposito = totalDeposito + tr("totalneto")
            ElseIf tr("effectivo") > 0 Then
                Dim tot2 As Double
                If impuestoincluido Then
                    tot2 = tr("total")
                Else
                    tot2 = tr("totalneto")
                End If
                Dim FormaPAgo As String
                Try
                    If Not IsDBNull(tr("cambio")) AndAlso tr("cambio") > 0 Then tot2 = tot2 - tr("cambio")
                    Dim devolucion As Double = 0
                    If Not IsDBNull(tr("devolucion")) Then devolucion = tr("devolucion")
                    If devolucion > 0 Then tot2 = tot2 - devolucion
                Catch ex As Exception
                End Try
                FormaPAgo = Principal.obtenerNomFormaPagoXCodigo(bd, tr("control"))
                If Not fPago.Keys.Contains(FormaPAgo) Then
                    ' If the first pass already created this method name, this refund query is
                    ' skipped and only tot2 is added.
                    Dim Consulta As String = "select * from devoluciones where (serie=" & -2 & " and Numero=" & tr("control") & " and fecha>=#" & Format(Desde, formatoFecha) & "# and fecha<=#" & Format(Hasta, formatoFecha) & "#)"
                    Dim tr5 As DataTableReader = bd.ConsultaBD_DataTableReader(Consulta)
                    tot = 0
                    While tr5.Read
                        tot = tr5("cantidad") + tot
                    End While
                    tot2 = tot2 + tot
                    fPago.Add(FormaPAgo, tot2)
                Else
                    fPago(FormaPAgo) = fPago(FormaPAgo) + tot2
                End If

            End If
        End While
        ' Only the reader is closed, because bd belongs to the class and stays open.
        tr.Close()

        Return strVentas
    End Function

End Class
