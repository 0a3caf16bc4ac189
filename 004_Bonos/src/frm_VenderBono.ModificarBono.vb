' Loads an already sold bono by its session id into the sale form, switches the form to a
' modification layout, and writes change records through the local database update routine.
' LoadBonoData fills the controls and the private fields _currentDate, _displayText and
' _giftCardNumber, which the save routines later read back. SaveBonoDetails writes an invoice
' record and then calls ApplyPaymentToBono, which deducts the session count from the stored
' remaining sessions. A timer tick alternates the colour of the debt panel.
Imports Utilidades

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    Private Sub LoadBonoData(idBono As Long)
        ' The upper bound for FechaBono is a time string. It stays "00:00:00" only when
        ' _billingMode is exactly that value, and becomes "23:59:59" for any other mode.
        Dim HoraBono = "00:00:00"
        If _billingMode <> "00:00:00" Then
            HoraBono = "23:59:59"
        End If

        ' s(1) declares two elements, indices 0 and 1, for the two named parameters in the WHERE
        ' clause.
        Dim s(1) As ClaveValor
        s(0).clave = "idBono"
        s(1).clave = "FechaBonoVenta"
        s(0).valor = idBono
        s(1).valor = HoraBono
        Dim Bd As New ConexionBD(CadenaConexION)

        Dim SQL As String = "SELECT B.tlbSesiones.ControlSesion, B.tlbSesiones.CostoBono, B.tlbSesiones.FechaBono, B.tlbFacturas.Descuento, B.tlbSesiones.idFactura, B.tlbSesiones.Sesiones, B.tlbSesiones.CostoSesion, B.tlbSesiones.FechaUltimaMod, B.tlbSesiones.TipoBono, B.tlbServicios.Descripcion AS Servicio, B.tlbClientes.Nombre, A.tlbPersonal.Nombre AS EmpleadoModifico, B.tlbServicios.idServicio, B.tlbSesiones.idCliente, B.tlbClientes.NombreCompleto, B.tlbFacturas.NumFactura, B.tlbSesiones.ImporteAdelantado "
        SQL = SQL & "FROM A.tlbPersonal INNER JOIN (B.tlbServicios INNER JOIN (B.tlbClientes INNER JOIN (B.tlbFacturas INNER JOIN B.tlbSesiones ON B.tlbFacturas.idFactura = B.tlbSesiones.idFactura) ON B.tlbClientes.idCliente = B.tlbSesiones.idCliente) ON B.tlbServicios.idServicio = B.tlbSesiones.idServicio) ON A.tlbPersonal.idempleado = B.tlbSesiones.idEmpleadoModifico "
        SQL = SQL & "WHERE tlbSesiones.idSesion=@idBono AND tlbSesiones.FechaBono<=@FechaBonoVenta"

        Dim Tabla As DataTableReader = Bd.ConsultaBD_DataTableReader(SQL, s)

        Try
            ' When no row matches, no control is filled and no message is shown.
            If Tabla.Read Then
                '1-si estaba ya vendido
                _cargandoDatos = True
                txtServicio.Tag = Tabla("idServicio")
                txtServicio.Text = Tabla("Servicio")
                txtCliente.Tag = Tabla("idCliente")
                txtCliente.Text = Tabla("NombreCompleto")
                txtNumSesiones.Text = Tabla("Sesiones")
                _currentDate = Tabla("FechaBono")
                txtFecha.Text = _currentDate
                dtpFechaDesde.Value = Tabla("ControlSesion")
                dtpFechaHasta.Value = Tabla("FechaBono")
                txtPrecio.Text = Tabla("CostoSesion")
                _displayText = Tabla("TipoBono")
                _giftCardNumber = Tabla("idFactura")

                lblNomEmpleado.Text = Tabla("EmpleadoModifico")
                txtNumFactura.Text = Tabla("NumFactura")

                ' The stored price is taken as net of the discount, so the percentage is discount
                ' over net plus discount. For example, CostoSesion 90 and Descuento 10 give 10 /
                ' 100 * 100 = 10, shown as "10.00".
                Dim Descuento As Double = IIf(IsDBNull(Tabla("Descuento")), 0, Tabla("Descuento"))
                Dim PrecioMasDescuento As Double = CDbl(txtPrecio.Text) + Descuento
                Dim Aux As Double = (Descuento / PrecioMasDescuento * 100)
                ' IncludeLeadingDigit is False, so a value below one shows without its leading
                ' zero (0.5 becomes ".50"). Thousands are grouped.
                txtDesc.Text = FormatNumber(Aux, 2, TriState.False, TriState.False, TriState.True)
                ' The Tag keeps the raw discount amount, not the percentage. The save routines
                ' write this amount.
                txtDesc.Tag = Descuento
                _baseAmount = IIf(IsDBNull(Tabla("CostoBono")), 0, Tabla("CostoBono"))
                _taxRate = IIf(IsDBNull(Tabla("ImporteAdelantado")), 0, Tabla("ImporteAdelantado"))

                Dim VentaAux As New Caja.Venta(_database)

                ' An invoice that still has debt gets its price and discount locked and shows the
                ' debt panel. ToggleDebtPanelColor flashes that panel between two colours.
                If VentaAux.FacturaTieneDeuda(Bd, CLng(Tabla("NumFactura"))) = True Then
                    'Bono con deuda, por alguna razón
                    txtPrecio.ReadOnly = True
                    txtDesc.ReadOnly = True

                    frBonoDeuda.BackColor = _colorScheme.ObtenercolorBisNieto
                    frBonoDeuda.Visible = True
                End If

                ' These layout steps hide the creation panels and buttons so the form shows the
                ' bono instead of selling a new one.
                Panel3.Visible = False
                Panel4.Visible = False

                frInfoMod1.Location = Panel3.Location
                frInfoMod1.Visible = False

                lblTitulo2.Text &= " " & "Nº: " & idBono

                ' The id is kept in the Tag because SaveBonoDetails reads it back from here to
                ' pass to ApplyPaymentToBono.
                lblTitulo2.Tag = idBono

                lblTitulo2.Location = lblTitulo.Location
                lblTitulo.Visible = False
                lblTitulo2.Visible = True

                cmdAceptar.Visible = False
                cmdDeuda.Visible = False

                ' The save button takes the accept button's position but stays hidden at this
                ' point.
                cmdAceptarCambios.Location = cmdAceptar.Location

                cmdAceptarCambios.Visible = False
                _cargandoDatos = False

                '1 FIN

            End If

        Catch ex As Exception
            ' Casting a DBNull column such as NumFactura or EmpleadoModifico to text or a number
            ' throws here.
            MostrarError("Error al mostrar Bono seleccionado." & vbCrLf & "La causa más probable es que el Bono vendido en esa fecha haya sido borrado.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if it is wired elsewhere. It only shows the employees
    ''' panel and never hides it.
    ''' </summary>
    Private Sub ToggleEmployeesPanel(sender As Object, e As EventArgs)
        frEmpleados.Visible = True
    End Sub

    Private Sub SaveChangesClick(sender As Object, e As EventArgs) Handles cmdAceptarCambios.Click
        SaveBonoChanges()
    End Sub

    ''' <summary>
    ''' Builds a multiline "label: value" text and passes it, with the store and migration values,
    ''' to Update_BD_Local for the rows matching the invoice number.
    ''' </summary>
    Private Sub SaveBonoChanges()
        Dim txt = ""
        Dim NumFactura = txtNumFactura.Text

        txt = txt & "Sesiones compradas: " & txtNumSesiones.Text & vbCrLf
        txt = txt & "Precio total: " & Replace(txtPrecio.Text, CadenaMoneda(), "") & vbCrLf
        txt = txt & "Descuento aplicado: " & txtDesc.Tag & vbCrLf

        txt = txt & "idFactura: " & _giftCardNumber & vbCrLf
        txt = txt & "Descripcion: " & _displayText & vbCrLf

        ' Uses the same _billingMode test as the date bound in LoadBonoData.
        If _billingMode = "00:00:00" Then
            'Es un bono
            txt = txt & "Tipo: Bono"
        Else
            'Es un abono
            txt = txt & "Tipo: Abono"
        End If

        ' CLng throws if the invoice box is empty or not numeric. It also keeps the filter
        ' numeric.
        _database.Update_BD_Local("Sesiones", txt, _tienda, _migracion, "NumFactura=" & CLng(NumFactura))

    End Sub

    ''' <summary>
    ''' Same pattern as SaveBonoChanges, but against "Facturas" and without the session count or
    ''' type.
    ''' </summary>
    Private Sub SaveBonoPayment()
        Dim txt = ""
        Dim NumFactura = txtNumFactura.Text

        txt = txt & "Descripcion: " & _displayText & vbCrLf
        txt = txt & "Precio: " & Replace(txtPrecio.Text, CadenaMoneda(), "") & vbCrLf
        txt = txt & "Descuento aplicado: " & txtDesc.Tag & vbCrLf
        txt = txt & "idFactura: " & _giftCardNumber & vbCrLf

        _database.Update_BD_Local("Facturas", txt, _tienda, _migracion, "NumFactura=" & CLng(NumFactura))

    End Sub

    Private Sub SaveBonoDetails()

        Dim NumFactura = txtNumFactura.Text
        Dim txt = ""

        txt = txt & "Descripcion: " & _displayText & vbCrLf

        ' An empty price is written as 0 rather than letting CDbl throw on "". Unlike the other
        ' routines, it does not strip the currency text.
        txt = txt & "Precio total: " & CDbl(IIf(txtPrecio.Text.Length() = 0, 0, txtPrecio.Text)) & vbCrLf
        txt = txt & "Descuento aplicado: " & txtDesc.Tag & vbCrLf

        txt = txt & "Fecha de venta: " & _currentDate.ToShortDateString & vbCrLf
        ' dtpFechaDesde was loaded from ControlSesion and dtpFechaHasta from FechaBono, which
        ' gives the old and new labels.
        txt = txt & "Antigua Fecha de Bono: " & dtpFechaDesde.Value.ToShortDateString & vbCrLf
        txt = txt & "Nueva Fecha de Bono: " & dtpFechaHasta.Value.ToShortDateString & vbCrLf
        txt = txt & "Sesiones antes de la modificación: " & txtNumSesiones.Text & vbCrLf
        txt = txt & "Borrado: " & 0 & vbCrLf

        _database.Update_BD_Local("Facturas", txt, _tienda, _migracion, "NumFactura=" & CLng(NumFactura))

        ApplyPaymentToBono(lblTitulo2.Tag, txtNumSesiones.Text)
    End Sub

    Private Sub ApplyPaymentToBono(idSesion As String, Sesiones As String)

        Dim SQLcargarcbo As String
        ' Reads the full session row to get its current Sesiones_Fin.
        SQLcargarcbo = "SELECT * FROM Sesiones where idSesion=" & idSesion
        Dim Tabla = _database.ConsultaBD_DataTableReader(SQLcargarcbo)
        If Tabla.Read Then
            If IsDBNull(Tabla("Sesiones_Fin")) = False Then
                ' The value is deducted only when the remaining count is at least the requested
                ' one, so it never goes below zero. A null value leaves the row unchanged. For
                ' example, Sesiones_Fin 10 and Sesiones "4" store Sesiones_Fin=6.
                If Tabla("Sesiones_Fin") >= Sesiones Then
                    _database.Update_BD_Local("Sesiones", "Sesiones_Fin=" & Tabla("Sesiones_Fin") - Sesiones, _tienda, _migracion, "idSesion=" & idSesion)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each tick swaps between the focus colour and the colour set when the debt panel was shown.
    ''' </summary>
    Private Sub ToggleDebtPanelColor(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If frBonoDeuda.BackColor = _colorScheme.ObtenerColor_Foco Then
            frBonoDeuda.BackColor = _colorScheme.ObtenercolorBisNieto
        Else
            frBonoDeuda.BackColor = _colorScheme.ObtenerColor_Foco
        End If
    End Sub

End Class
