' Completes the refund of a bono from this form. It writes an abono detail and header against the
' original invoice, deletes the bono, and then either issues a corrective invoice through the
' electronic invoicing library or prints a plain ticket. When electronic invoicing or VeriFactu is
' active, the corrective number is read, the corrective header and detail are written, and the
' counter is advanced before any submission, all over one connection built from the form's
' database. NUMRECTIFICATIVA is shared state linking these steps and the detail-row builder below.
Imports Utilidades
Imports Utilidades.FuncionesComunes
Imports Buscar.Busquedas
Imports Caja
Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The abono number is obtained once and reused for the detail, the header and the corrective
    ''' documents, so all of those rows share it. The detail is written before the header, and the
    ''' bono is removed only after both are saved. The form closes with OK once the branches finish.
    ''' </summary>
    Private Sub ProcessRefund()
        _printEnabled = chkImprimir.Checked
        Dim numAbono As Long = _sale.ObtenerNumAbono(_database)
        GuardarDetalleAbono(numAbono, _invoiceNumber)
        GuardarCabeceraAbono(numAbono, _invoiceNumber)

        EliminarBono(_numeroBono)

        ' When both flags are set, electronic invoicing takes precedence over VeriFactu in the
        ' inner branch. A local ticket is printed only when neither is active; otherwise the print
        ' choice is passed to the electronic document.
        If FacturacionElectronicaPV.FuncionesComunes.facturacionElectronica Or FacturacionElectronicaPV.FuncionesComunes.verifactu_activo Then
            Dim conn As New FacturacionElectronicaPV.ConexionNet(_database._conexion)
            ' The series flag is True for any language other than Castellano. The same test is
            ' repeated when the counter is updated, so both calls refer to the same series.
            Dim rectificada As Boolean = idioma <> enumIdiomas.Castellano
            NUMRECTIFICATIVA = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFactRetificativa(conn, rectificada)
            FacturacionElectronicaPV.FuncionesModificacionFacturas.GrabarCabecera_Rectificativa_bono_tpv(conn, numAbono, _invoiceNumber)
            FacturacionElectronicaPV.FuncionesModificacionFacturas.GrabarDetalle_Rectificativa_bono_tpv(conn, numAbono, _invoiceNumber)
            Dim valorSerieRectificativa As Boolean = idioma <> enumIdiomas.Castellano
            ' The counter is advanced only after the header and detail are written, so the number
            ' read at the start is the one stored on both.
            FacturacionElectronicaPV.FuncionesModificacionFacturas.ActualizarNumFacturaRectificativa(conn, NUMRECTIFICATIVA, valorSerieRectificativa)

            If FacturacionElectronicaPV.FuncionesComunes.facturacionElectronica Then
                ' Only invoices that already carry an electronic invoice number get a ticketventa
                ' copy and a submission. Other invoices keep just the corrective rows written
                ' above.
                If FacturacionElectronicaPV.FuncionesComunes.ExisteNumfacturaElectronica(conn, Me._invoiceNumber, True) Then
                    Dim num As Long = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(conn)
                    ' The row stores the corrective sale type, NUMRECTIFICATIVA as document type,
                    ' the original invoice as series and the next consecutive number.
                    Dim sqlCopiaTicket As String = "insert into ticketventa (NumventaAbono,TipoDocFactElectronica,SerieFacturaElectronica,NumFacturaElectronica,NumTerminal) values (" & enumTipoVenta.Rectificativa & "," & NUMRECTIFICATIVA & ",'" & Me._invoiceNumber & "'," & num & ",'" & Me._decimales & "')"
                    Dim error11 = Me._database.GrabacionBD(sqlCopiaTicket)
                    ' Sending requires activarTicketBai equal to 1, the TicketBai permission, and
                    ' a non-empty certificate key and certificate name. If any condition fails,
                    ' the document is marked pending instead of sent. These conditions use And, so
                    ' every one is evaluated.
                    If ticketBai.activarTicketBai = 1 And FacturacionElectronicaPV.FuncionesComunes.TienePermisoTicketBai() And
                        FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length > 0 And
                        FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length > 0 Then


                        Dim facturaElectronica = New FacturacionElectronicaPV.AbonoFacturaPV_T(conn, NUMRECTIFICATIVA, "", enumTipoVenta.Rectificativa, Me._invoiceNumber, "0", "0", Me._customerTaxId, Me._customerName, Me._decimales, ticketBai.activarTicketBai, Me._printEnabled)
                        facturaElectronica.Enviar()
                    Else
                        FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendiente(conn)
                    End If
                End If
            ElseIf FacturacionElectronicaPV.FuncionesComunes.verifactu_activo Then

                ' This branch follows the same flow as the one above, but it uses the VeriFactu
                ' permission and certificate and builds the VF document type.
                If FacturacionElectronicaPV.FuncionesComunes.ExisteNumfacturaElectronica(conn, Me._invoiceNumber, True) Then
                    Dim num As Long = FacturacionElectronicaPV.FuncionesModificacionFacturas.ObtenerNumFacConsecutivo(conn)
                    Dim sqlCopiaTicket As String = "insert into ticketventa (NumventaAbono,TipoDocFactElectronica,SerieFacturaElectronica,NumFacturaElectronica,NumTerminal) values (" & enumTipoVenta.Rectificativa & "," & NUMRECTIFICATIVA & ",'" & Me._invoiceNumber & "'," & num & ",'" & Me._decimales & "')"
                    Dim error11 = Me._database.GrabacionBD(sqlCopiaTicket)

                    If FacturacionElectronicaPV.FuncionesComunes.TienePermisoVeriFactu() And
                        FacturacionElectronicaPV.FuncionesComunes.claveCertificadoVeriFactu.Length > 0 And
                        FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoVeriFactu.Length > 0 Then

                        Dim facturaElectronica = New FacturacionElectronicaPV.AbonoFacturaVF_T(conn, NUMRECTIFICATIVA, "", enumTipoVenta.Rectificativa, Me._invoiceNumber, "0", "0", Me._customerTaxId, Me._customerName, Me._decimales, FacturacionElectronicaPV.FuncionesComunes.verifactu_activo, Me._printEnabled)
                        facturaElectronica.Enviar()
                    Else
                        FacturacionElectronicaPV.FuncionesComunes.PonerEstadoPendiente(conn)
                    End If
                End If

            End If

        Else
            ' lblPrecio.Text - txtPrecio.Text relies on implicit numeric conversion of both texts.
            ' For 50 and 30, the ticket receives 20 as the difference.
            If _printEnabled Then
                Dim imp As New Ticket.Imprimir(_database, NUMRECTIFICATIVA, _decimales)
                imp.ImprimirTicket(_ticketHeader, _pageIndex, numAbono, txtPrecio.Text, lblPrecio.Text - txtPrecio.Text, _customerTaxId, _customerName, idioma, ticketBai.activarTicketBai, visualizarLogoEmpresa)
            End If
        End If

        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every line of the original sale into the corrective detail table as one multi-row
    ''' INSERT, keyed by NUMRECTIFICATIVA and the abono number.
    ''' </summary>
    Public Sub GrabarDetalle_Rectificativa(ByVal bd As Utilidades.ConexionBD, ByVal numAbono As Long, ByVal numFactura As Long)
        Dim lin As String = ""
        Dim sql As String = "SELECT * FROM ventalineas WHERE NumVenta = " & numFactura
        Dim cbl As String = ""
        Dim datareader = bd.ConsultaBD_DataTableReader(sql)

        While datareader.Read
            ' Each row ends in "), " so rows can be appended freely. The trailing two characters
            ' are cut off before the statement is sent.
            cbl = cbl & "(" & NUMRECTIFICATIVA & ", '" & numAbono & "', " & datareader("NumLinea") & ",'" & numFactura & "',"
            cbl = cbl & "'" & TextoSQL(datareader("CodBarras")) & "','" & TextoSQL(datareader("PVPCta")) & "','" & TextoSQL(datareader("PVPTarj")) & "','"
            cbl = cbl & TextoSQL(datareader("Tipo")) & "','" & TextoSQL(datareader("Cantidad")) & "','" & TextoSQL(datareader("Precio")) & "','" & TextoSQL(datareader("Familia")) & "','"
            cbl = cbl & TextoSQL(datareader("CodFamilia")) & "','" & TextoSQL(datareader("TipoIVa")) & "','" & TextoSQL(datareader("CuentaVenta")) & "','"
            cbl = cbl & TextoSQL(datareader("PersonalVenta")) & "','" & TextoSQL(datareader("Cliente")) & "','" & TextoSQL(datareader("ClienteEntrada")) & "','"
            ' A null CodArticulo is stored as "0" rather than an empty string. Deposito is always
            ' NULL.
            cbl = cbl & TextoSQL(datareader("NombreArticulo")) & "','" & TextoSQL(IIf(IsDBNull(datareader("CodArticulo")), "0", datareader("CodArticulo"))) & "','" & TextoSQL(datareader("HoraCreacion")) & "','"
            cbl = cbl & TextoSQL(datareader("Modelo")) & "','" & TextoSQL(datareader("Talla")) & "','" & TextoSQL(datareader("FechaEntrada")) & "','"
            cbl = cbl & TextoSQL(datareader("SesionPase")) & "','" & TextoSQL(datareader("FechaPase")) & "',NULL), "
        End While
        datareader.Close()

        ' If the invoice has no lines, nothing is inserted.
        If cbl <> "" Then
            lin = "INSERT INTO " & NOMBRETABLA_DETALLE_RECTIFICATIVA & " (NumTicket,numAbono,NumLinea,NumFactura,CodBarras,PVPCta,PVPTarj,Tipo,Cantidad,Precio,Familia,CodFamilia,TipoIVA,CuentaVenta,PersonalVenta,Cliente,ClienteEntrada,NombreArticulo,CodArticulo,HoraCreacion,Modelo,Talla,FechaEntrada,SesionPase,FechaPase, Deposito) "
            lin = lin & "VALUES " & cbl.Substring(0, cbl.Length - 2)
            ' The last argument selects the series using the same language test as ProcessRefund.
            bd.Insert_BD_Local(TablaFacturasRectificativas, lin, , idioma <> enumIdiomas.Castellano)
        End If
    End Sub

    ''' <summary>
    ''' Escapes a value for a quoted SQL literal. Nothing and DBNull become an empty string; other
    ''' values go through CStr with single quotes doubled, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function TextoSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("'", "''")
    End Function

End Class
