Imports App
Imports Utilidades
Imports FacturacionElectronicaPV
Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' CheckedChanged also fires when Checked is set from code, such as when the form loads saved
    ''' options, and each firing writes to the local database.
    ''' </summary>
    Private Sub SaveTipoCajaOption(sender As Object, e As EventArgs) Handles chkTipoCaja.CheckedChanged
        Dim Valor As String = ""
        If chkTipoCaja.Checked = True Then 'caja por tienda
            Valor = StringTable.GetString(56912)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33500) <> 0, "", EmbeddedData.ReadInt32(33504) <> 0, "", "", "", EmbeddedData.ReadInt32(33508))
            ' The global is set right after the write so the running session matches the stored
            ' setting without a reload.
            AppGlobals.TouchItemType = EmbeddedData.ReadInt32(33512)
        Else 'caja por empleado
            Valor = StringTable.GetString(56951)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33516) <> 0, "", EmbeddedData.ReadInt32(33520) <> 0, "", "", "", EmbeddedData.ReadInt32(33524))
            AppGlobals.TouchItemType = EmbeddedData.ReadInt32(33528)
        End If
    End Sub
    Private Sub ShowTipoCajaHelp(sender As Object, e As MouseEventArgs) Handles chkTipoCaja.MouseMove
        ' The help text is set on every mouse move over the option, so it updates as soon as the
        ' pointer moves between options.
        txtAyuda.Text = StringTable.GetString(56990)
    End Sub

    Private Sub SaveEmplUnicoOption(sender As Object, e As EventArgs) Handles chkEmplUnico.CheckedChanged
        Dim Valor As String = ""
        If chkEmplUnico.Checked = True Then ' selecciona un empleado por cajero
            Valor = StringTable.GetString(57630)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33532) <> 0, "", EmbeddedData.ReadInt32(33536) <> 0, "", "", "", EmbeddedData.ReadInt32(33540))
            AppGlobals.EnableBarcode = EmbeddedData.ReadInt32(33544) <> 0
            'esta opcion coincide para los dos. Hay casos en lo que el empleado que este abierto caja sea el que tiene que vender solo el, en vender por caja, cuando la persona que abra caja vaya a poder cambiar de usuario para vender, y asi el resto de puntos de venta puedan usar la caja abierta desde otro punto de venta cambiando de cajero.
            chkVariosEmp.Visible = EmbeddedData.ReadInt32(33548) <> 0
            LocucionVozMini5.Visible = EmbeddedData.ReadInt32(33552) <> 0
        Else
            Valor = StringTable.GetString(57673)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33556) <> 0, "", EmbeddedData.ReadInt32(33560) <> 0, "", "", "", EmbeddedData.ReadInt32(33564))
            AppGlobals.EnableBarcode = EmbeddedData.ReadInt32(33568) <> 0
            chkVariosEmp.Visible = EmbeddedData.ReadInt32(33572) <> 0
            ' Setting Checked from code raises chkVariosEmp.CheckedChanged, so turning this option
            ' off also runs SaveVariosEmpOption and writes that setting.
            chkVariosEmp.Checked = EmbeddedData.ReadInt32(33576) <> 0
            LocucionVozMini5.Visible = EmbeddedData.ReadInt32(33580) <> 0
        End If
    End Sub
    Private Sub ShowEmplUnicoHelp(sender As Object, e As MouseEventArgs) Handles chkEmplUnico.MouseMove
        txtAyuda.Text = StringTable.GetString(57714)
    End Sub
    Private Sub SaveVariosEmpOption(sender As Object, e As EventArgs) Handles chkVariosEmp.CheckedChanged
        Dim Valor As String = ""
        If Me.chkVariosEmp.Checked = True Then 'permite varios empleados dentro del turno del empleado principal
            Valor = StringTable.GetString(58390)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33584) <> 0, "", EmbeddedData.ReadInt32(33588) <> 0, "", "", "", EmbeddedData.ReadInt32(33592))
            AppGlobals.AllowDiscount = EmbeddedData.ReadInt32(33596) <> 0
        Else
            Valor = StringTable.GetString(58437)
            AppGlobals.Database.Update_BD_Local("Configuracion", Valor, AppGlobals.CurrentUser, EmbeddedData.ReadInt32(33600) <> 0, "", EmbeddedData.ReadInt32(33604) <> 0, "", "", "", EmbeddedData.ReadInt32(33608))
            AppGlobals.AllowDiscount = EmbeddedData.ReadInt32(33612) <> 0

        End If

    End Sub

    Private Sub ShowVariosEmpHelp(sender As Object, e As MouseEventArgs) Handles chkVariosEmp.MouseMove
        txtAyuda.Text = StringTable.GetString(58482)
    End Sub


    ''' <summary>
    ''' Both options are handled here, so a single switch can run the save more than once. The value
    ''' written depends only on optNombre.
    ''' </summary>
    Private Sub OnOrdenItemsChanged(sender As Object, e As EventArgs) Handles optPosicion.CheckedChanged, optNombre.CheckedChanged

        If optNombre.Checked = True Then
            guardarOrdenItems(StringTable.GetString(8650))
        Else
            guardarOrdenItems(StringTable.GetString(59112))
        End If
    End Sub
    Public Sub guardarOrdenItems(orden As String)
        ' Quotes are doubled so the text can sit inside the SQL literals below, e.g. O'Brien
        ' becomes O''Brien. Only the escaped copy goes into SQL; the raw value is what gets kept
        ' in memory.
        Dim ordenSql As String = Replace(orden, "'", "''")
        ' If Empleados has any row, the order is updated; if it has none, a row is inserted.
        ' Either way the reader is closed before the order is compared.
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader("select orden from Empleados")
        If lector.Read = True Then
            AppGlobals.Database.Update_BD_Local(StringTable.GetString(54064), StringTable.GetString(59285) & ordenSql & "'", "", EmbeddedData.ReadInt32(33616) <> 0, StringTable.GetString(59298), EmbeddedData.ReadInt32(33620) <> 0, "", "", "", EmbeddedData.ReadInt32(33624))
        Else
            AppGlobals.Database.GrabacionBD(StringTable.GetString(59359) & ordenSql & "')")
        End If
        lector.Close()
        ' The previous order still lives in ItemSortOrder here, so this test has to run before the
        ' assignment below, or the restart notice would never show.
        If StrComp(AppGlobals.ItemSortOrder, orden, If(EmbeddedData.ReadInt32(33628) <> 0, CompareMethod.Text, CompareMethod.Binary)) <> EmbeddedData.ReadInt32(33632) Then
            'aviso de reinicio de ordenacion
            Dim rsp As MsgBoxResult = MsgBox(StringTable.GetString(59513), CType(EmbeddedData.ReadInt32(33636), MsgBoxStyle), StringTable.GetString(59628))
        End If

        ' This stores the unescaped value, so later comparisons are against the plain text.
        AppGlobals.ItemSortOrder = orden
    End Sub

    Private Sub OpenClientForm(sender As Object, e As EventArgs) Handles cmdCambioCliente.Click

        ' The limit check result is turned into 1 or 0 before comparing, so only that outcome
        ' opens the customer form and any other shows the limit notice.
        If If(_utilities.ComprobarLimiteItems(StringTable.GetString(59665)), 1, 0) = EmbeddedData.ReadInt32(33640) Then
            Dim Formu As New Clientes.frmAltaClientesCaja(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, Me.Size, AppGlobals.DocumentPrefix, CLng(_currentEmployee.Code), _currentEmployee.Name & StringTable.GetString(5511) & _currentEmployee.Unit, Me.Location)
            Dim Rsp As DialogResult = Formu.ShowDialog
            If CInt(Rsp) = EmbeddedData.ReadInt32(33644) Then
                ' The result fields are filled before DialogResult is set, so the caller can read
                ' them as soon as this dialog returns.
                ClienteMostrar = Formu.Valor
                Accion = StringTable.GetString(59682)
                Me.DialogResult = CType(EmbeddedData.ReadInt32(33648), DialogResult)
                Me.Close()
            End If
        Else
            Dim Formu As New Avisos.frmAvisoLimite(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix, StringTable.GetString(59665))
            Formu.ShowDialog()
        End If

    End Sub

    Private Sub ModifySale(sender As Object, e As EventArgs) Handles cmdModificacion.Click
        ' The license type is checked first, so with that license no closed sale can be picked or
        ' changed.
        If _utilities.ObtenerTipoLic = CDbl(StringTable.GetString(9824)) Then
            Dim Formu As New Avisos.frmModCaducado(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)
            Formu.ShowDialog()
        Else
            Dim Boton As Button = CType(sender, Button)
            Dim posForm As New Point(Me.Location)
            Dim sizeForm As New Size(Me.Size)
            Dim frmFiltrarVentas As New frmSeleccionVentasCerradas(posForm, sizeForm, Boton.Text)
            Dim Rsp As DialogResult = frmFiltrarVentas.ShowDialog()
            If CInt(Rsp) = EmbeddedData.ReadInt32(33652) Then
                ' esBoleta is only assigned on a match; with no match it keeps its earlier value.
                If StrComp(frmFiltrarVentas.tipoVenta, "Boleta", If(EmbeddedData.ReadInt32(33656) <> 0, CompareMethod.Text, CompareMethod.Binary)) = EmbeddedData.ReadInt32(33660) Then
                    esBoleta = EmbeddedData.ReadInt32(33664) <> 0
                End If
                Dim ID_NuevaVenta As Long 'registro en la nueva venta

                If AppGlobals.TicketBaiActive = True _
                    Or AppGlobals.VeriFactuActive = True Then
                    Dim miconexionNet As New ConexionNet(AppGlobals.Database._conexion)
                    ' The credit-note number is fetched first and kept in TpvCreditNoteNumber, because
                    ' the header and the detail must be written under the same number.
                    AppGlobals.TpvCreditNoteNumber = FuncionesModificacionFacturas.ObtenerNumAbonoTpv(miconexionNet)
                    'Se genara una Rectificativa en la cabecera de facturas
                    FuncionesModificacionFacturas.GrabarCabecera_Rectificativa_tpv(miconexionNet, "", AppGlobals.TpvCreditNoteNumber, frmFiltrarVentas.Valor, EmbeddedData.ReadInt32(33668), EmbeddedData.ReadDouble(33672), frmFiltrarVentas.Valor, esBoleta, EmbeddedData.ReadInt32(33680) <> 0) 'antes se manejaba registros de cabecera separados y puede que el mismo registro se sume a la cabecera existente

                    'Haremos un abono total,solo cambiara el detalle que tiene signo negativo y en cabecera seria todo el total de la venta original a modificar y cambiaria el tipo a rectificativa
                    FuncionesModificacionFacturas.GrabarDetalle_Rectificativa_tpv(miconexionNet, AppGlobals.TpvCreditNoteNumber, frmFiltrarVentas.Valor, frmFiltrarVentas.Valor, esBoleta, EmbeddedData.ReadInt32(33684), EmbeddedData.ReadInt32(33688) <> 0)

                End If

                'Generar la primera venta,poner estado abierta, y llenar la tabla detalle y cabecera
                ID_NuevaVenta = EmbeddedData.ReadInt32(33692)
                ' This runs whether or not a credit note was written; the original sale is copied
                ' into a new open sale.
                AppGlobals.CurrentSale.DevolverVenta(AppGlobals.Database, frmFiltrarVentas.Valor, ID_NuevaVenta, esBoleta)
                Accion = StringTable.GetString(59711)
                ' The caller gets the new sale id, not the original one.
                VentaModificar = ID_NuevaVenta
                Me.DialogResult = CType(EmbeddedData.ReadInt32(33696), DialogResult)
                Me.Close()
            End If
        End If
    End Sub

    ' Borrar: como Modificación, se elige una venta cerrada y se borra con el borrado de la venta, que la anula y
    ' registra la incidencia de la eliminación.
    Private Sub DeleteSale(sender As Object, e As EventArgs) Handles cmdBorrar.Click
        Dim frmFiltrarVentas As New frmSeleccionVentasCerradas(Me.Location, Me.Size, CType(sender, Button).Text)
        If frmFiltrarVentas.ShowDialog() = DialogResult.OK Then
            AppGlobals.CurrentSale.BorrarVentaTemporal(AppGlobals.Database, frmFiltrarVentas.Valor, AppGlobals.BusinessName, frmFiltrarVentas.tipoVenta = "Boleta")
        End If
    End Sub

    Private Sub SelectSaleForReturn(sender As Object, e As EventArgs) Handles cmdDevolucion.Click
        Dim Boton As Button = CType(sender, Button)
        Dim posForm As New Point(Me.Location)
        Dim sizeForm As New Size(Me.Size)
        Dim frmFiltrarVentas As New frmSeleccionVentasCerradas(posForm, sizeForm, Boton.Text)
        Dim Rsp As DialogResult = frmFiltrarVentas.ShowDialog()
        If CInt(Rsp) = EmbeddedData.ReadInt32(33892) Then
            If AppGlobals.VeriFactuActive = True Or AppGlobals.TicketBaiActive = True Then

                ' esBoleta is only assigned on a match; with no match it keeps its earlier value.
                If StrComp(frmFiltrarVentas.tipoVenta, "Boleta", If(EmbeddedData.ReadInt32(33896) <> 0, CompareMethod.Text, CompareMethod.Binary)) = EmbeddedData.ReadInt32(33900) Then
                    esBoleta = EmbeddedData.ReadInt32(33904) <> 0
                End If
                Dim ID_NuevaVenta As Long 'registro en la nueva venta

                If AppGlobals.TicketBaiActive = True _
                    Or AppGlobals.VeriFactuActive = True Then
                    Dim miconexionNet As New ConexionNet(AppGlobals.Database._conexion)
                    ' The credit-note number is fetched first and kept in TpvCreditNoteNumber, because
                    ' the header and the detail must be written under the same number.
                    AppGlobals.TpvCreditNoteNumber = FuncionesModificacionFacturas.ObtenerNumAbonoTpv(miconexionNet)
                    'Se genara una Rectificativa en la cabecera de facturas
                    FuncionesModificacionFacturas.GrabarCabecera_Rectificativa_tpv(miconexionNet, "", AppGlobals.TpvCreditNoteNumber, frmFiltrarVentas.Valor, EmbeddedData.ReadInt32(33908), EmbeddedData.ReadDouble(33912), frmFiltrarVentas.Valor, esBoleta, EmbeddedData.ReadInt32(33920) <> 0) 'antes se manejaba registros de cabecera separados y puede que el mismo registro se sume a la cabecera existente

                    'Haremos un abono total,solo cambiara el detalle que tiene signo negativo y en cabecera seria todo el total de la venta original a modificar y cambiaria el tipo a rectificativa
                    FuncionesModificacionFacturas.GrabarDetalle_Rectificativa_tpv(miconexionNet, AppGlobals.TpvCreditNoteNumber, frmFiltrarVentas.Valor, frmFiltrarVentas.Valor, esBoleta, EmbeddedData.ReadInt32(33924), EmbeddedData.ReadInt32(33928) <> 0)

                End If

                'Generar la primera venta,poner estado abierta, y llenar la tabla detalle y cabecera
                ID_NuevaVenta = EmbeddedData.ReadInt32(33932)
                ' The original sale is copied into a new open sale, and its id goes back to the
                ' caller.
                AppGlobals.CurrentSale.DevolverVenta(AppGlobals.Database, frmFiltrarVentas.Valor, ID_NuevaVenta, esBoleta)
                Accion = StringTable.GetString(59711)
                VentaModificar = ID_NuevaVenta
                Me.DialogResult = CType(EmbeddedData.ReadInt32(33936), DialogResult)
                Me.Close()
            Else
                ' Without either flag no credit note is written. The original sale id is returned,
                ' and the sale type comes straight from the selection form.
                Accion = StringTable.GetString(60405)
                VentaModificar = frmFiltrarVentas.Valor
                esBoleta = frmFiltrarVentas.esBoleta
                ' The default printer follows the type of the selected sale.
                If esBoleta Then
                    AppGlobals.DocumentType = "Boleta"
                Else
                    AppGlobals.DocumentType = StringTable.GetString(23272)
                End If
                Me.DialogResult = CType(EmbeddedData.ReadInt32(33940), DialogResult)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub OpenCajaInicial(sender As Object, e As EventArgs) Handles cmdCajaInicial.Click
        ' The password prompt comes first; the opening-cash screen only opens when it returns the
        ' expected result, and it receives the value from the prompt.
        Dim formValidarPass As New frmPedirClave(Me.Location, Me.Size, EmbeddedData.ReadInt32(33944) <> 0)
        Dim rsp As DialogResult
        rsp = formValidarPass.ShowDialog
        If CInt(rsp) = EmbeddedData.ReadInt32(33948) Then
            Dim formu As New frmCajaInicial(Me.Location, Me.Size, formValidarPass.Valor)
            ' Show is modeless, so this dialog keeps running without waiting for the opening-cash
            ' screen.
            formu.Show()
        End If
    End Sub

    Private Sub OpenGastos(sender As Object, e As EventArgs) Handles cmdGastos.Click
        ' The password prompt comes first; the expenses screen only opens when it returns the
        ' expected result, and it receives the value from the prompt.
        Dim formValidarPass As New frmPedirClave(Me.Location, Me.Size, EmbeddedData.ReadInt32(33952) <> 0)
        Dim rsp As DialogResult
        rsp = formValidarPass.ShowDialog
        If CInt(rsp) = EmbeddedData.ReadInt32(33956) Then
            Dim formu As New frmGastos(Me.Location, Me.Size, formValidarPass.Valor)
            ' Show is modeless, so this dialog does not wait for the expenses screen to close.
            formu.Show()
        End If
    End Sub


    Private Sub OpenObservaciones(sender As Object, e As EventArgs) Handles cmdObservaciones.Click
        Dim MiForm As New frmObservacionesCaja(Me.Location, Me.Size)
        Dim MiRsp As DialogResult = MiForm.ShowDialog
    End Sub

    Private Sub OpenPresupuestoSelection(sender As Object, e As EventArgs) Handles cmdPresupuesto.Click
        Dim Boton As Button = CType(sender, Button)
        Dim posForm As New Point(Me.Location)
        Dim sizeForm As New Size(Me.Size)
        Dim frmFiltrarPres As New frmPresupuestos(posForm, sizeForm)
        Dim Rsp As DialogResult = frmFiltrarPres.ShowDialog()
        If CInt(Rsp) = EmbeddedData.ReadInt32(33960) Then
            Accion = StringTable.GetString(60416)
            ' The quote id is stored before DialogResult is set, so the caller can open that quote
            ' after this dialog closes.
            PresupuestoAbrir = frmFiltrarPres.Valor
            Me.DialogResult = CType(EmbeddedData.ReadInt32(33964), DialogResult)
            Me.Close()
        End If
    End Sub


End Class
