' Loads the saved settings of the current company into the controls of the main settings form.
' MostrarConfiguracion reads the Configuracion table filtered by globalEmpresa, the Otros table
' keyed by _diskPath joined to _companyCode, and the terminales table, closing each reader before
' the next block reuses the variable. When Otros has no row, it inserts one with a starting
' number. After the controls are filled, it calls CargarCheckDobleNumeracion and
' CargarCheckFacturasRect and copies several loaded values into fields. _canEdit stays True for
' the whole load and returns to False at the end.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports Utilidades.FuncionesGlobales
Imports Utilidades.FuncionesComunesClase
Imports Utilidades.TipoImpresora
Imports Utilidades.ConstantesAplicacion
Imports System.Drawing.Drawing2D


Partial Public Class frm_Principal
    Inherits Form
    Public Sub MostrarConfiguracion()
        ' Inicio variable para que lo cojan los eventos checked
        _canEdit = True
        ' Only the first row returned for the company is read. If there is no row, every control
        ' in this block keeps its previous value.
        Dim rsConfiguracion As DataTableReader = _database.ConsultaBD_DataTableReader("Select * From Configuracion where idEmpresa = " & globalEmpresa)

        If rsConfiguracion.Read Then
            ' IIf evaluates both of its arguments, so the column is read even when it holds
            ' DBNull. The test only chooses whether an empty string or the stored value goes into
            ' Text.
            txtnombre.Text = IIf(IsDBNull(rsConfiguracion("Nombre")), "", rsConfiguracion("Nombre"))
            txtDireccion.Text = IIf(IsDBNull(rsConfiguracion("Direccion")), "", rsConfiguracion("Direccion"))
            txtPoblacion.Text = IIf(IsDBNull(rsConfiguracion("Poblacion")), "", rsConfiguracion("Poblacion"))
            txtProvincia.Text = IIf(IsDBNull(rsConfiguracion("Provincia")), "", rsConfiguracion("Provincia"))
            txtCP.Text = IIf(IsDBNull(rsConfiguracion("CP")), "", rsConfiguracion("CP"))
            txtCIF.Text = IIf(IsDBNull(rsConfiguracion("CIF")), "", rsConfiguracion("CIF"))
            txtTelefono.Text = IIf(IsDBNull(rsConfiguracion("TELEFONO")), "", rsConfiguracion("TELEFONO"))
            txtEmail.Text = IIf(IsDBNull(rsConfiguracion("EMAIL")), "", rsConfiguracion("EMAIL"))

            'Logotipo
            If IsDBNull(rsConfiguracion("Logo")) = False And rsConfiguracion("Logo").ToString.Length > 4 Then
                If File.Exists(Application.StartupPath & "\imagenes\" & rsConfiguracion("Logo")) Then
                    Try
                        ' A failed image load is silently ignored, yet Tag is still set just
                        ' below. The path is then kept even when no picture is shown.
                        piclogo.Load(Application.StartupPath & "\imagenes\" & rsConfiguracion("Logo"))
                    Catch
                    End Try
                    piclogo.Tag = Application.StartupPath & "\imagenes\" & rsConfiguracion("Logo")
                End If
            End If

            ' A null copy count is shown as one copy.
            txtNumCopias.Text = IIf(IsDBNull(rsConfiguracion("NumCopiasImp")), "1", rsConfiguracion("NumCopiasImp"))
            ' True selects invoices and False selects delivery notes. The tickets option is the
            ' remaining branch.
            If rsConfiguracion("TipoDocEmitido") = True Then
                optFacturas.Checked = True
            Else
                If rsConfiguracion("TipoDocEmitido") = False Then
                    optAlbaran.Checked = True
                Else
                    optTickets.Checked = True
                End If
            End If
            ' This flag chooses between optIncluido and optNoIncluido. The resulting optIncluido
            ' state is copied into _vatIncluded at the end of the method.
            If rsConfiguracion("modoCopiaGRupoSeccion") = True Then
                optIncluido.Checked = True
                ' Setting Checked does not raise Click, so its CheckedChanged handler is called directly to run the
                ' same handling a user click would.
                optIncluido_CheckedChanged(optIncluido, New System.EventArgs)
            Else
                optNoIncluido.Checked = True
                optNoIncluido_CheckedChanged(optNoIncluido, New System.EventArgs)
            End If
            chkContraseñas.Checked = rsConfiguracion("bContraseña")
            DynamicDepositCheckBox.Checked = rsConfiguracion("EspDinDep")
            chkPrivacidad.Checked = rsConfiguracion("Privacidad")
            ' The ToLower comparison ignores case. These two controls are made visible only for a
            ' fiscal name of "prueba" while the deposit option is unchecked. Otherwise their
            ' visibility is left unchanged.
            If _fiscalName.ToLower = "prueba" And DynamicDepositCheckBox.Checked = False Then
                DynamicDepositCheckBox.Visible = True
                LocucionVozMini2.Visible = True
            End If
        End If
        rsConfiguracion.Close()

        ' The Otros key is the text concatenation of _diskPath and _companyCode, inserted into the
        ' query unquoted.
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Otros where Empresa = " & _diskPath & _companyCode)
        If rsConfiguracion.Read Then
            chkAnimaciones.Checked = rsConfiguracion("animacion")
            'Se mira que tipo de puerto utiliza la báscula PesajeBasculasSerie
            _selectedOption = rsConfiguracion("PuertoEsClaveMasSecuencial")
            ' When the weighing port type is null, it defaults to 1.
            intTipoPuertoPesaje = IIf(IsDBNull(rsConfiguracion("PesajeBasculasSerie")), 1, rsConfiguracion("PesajeBasculasSerie"))
        End If
        rsConfiguracion.Close()
        ' The terminal filter starts unchecked. It is checked only if every nested condition below
        ' holds.
        chkActivarFiltroTerminal.Checked = False


        'Cargar el último terminal utilizado
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from terminales ")
        If rsConfiguracion.Read Then
            ' The filter is shown as active when three things hold. The first terminal's Codigo is
            ' above zero. Configuracion has TerminalActivo true for this company. A terminal whose
            ' number equals Space(20) exists and matches SpaceSQL.
            If rsConfiguracion("Codigo") > 0 Then
                ' Comprobamos si está activado el filtro en la configuración y si el terminal es distinto del actual
                rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa & " and TerminalActivo = true")
                If rsConfiguracion.Read = True Then
                    rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from terminales WHERE numeroterminal = Space(20)")
                    If rsConfiguracion.Read Then
                        If rsConfiguracion("NumeroTerminal") = SpaceSQL Then chkActivarFiltroTerminal.Checked = True
                    End If
                End If
            End If
        End If
        rsConfiguracion.Close()

        ' The last issued invoice, boleta and corrective numbers come from helper functions. They
        ' feed the starting-number defaults below.
        txtUltimoNum.Text = UltimoNumFactura()
        txtUltBoleta.Text = UltimoNumBoleta()
        txtUltimoRect.Text = UltimoNumRect()
        'Numeros de facturas recuperado de la tabla Otros
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Otros where Empresa = " & _diskPath & _companyCode)
        If rsConfiguracion.Read Then
            ' When an Otros row exists, its stored NumFacInicial is shown as the starting invoice
            ' number.
            txtNumFacInicial.Text = rsConfiguracion("NumFacInicial")
        Else
            ' Without a row, the start is the last number plus one, with VB converting the text
            ' implicitly. For example, "57" becomes 58. A new Otros row then stores that value.
            txtNumFacInicial.Text = txtUltimoNum.Text + 1
            _database.GrabacionBD("INSERT INTO Otros (Empresa, NumFacInicial) values (" & _diskPath & _companyCode & ",'" & txtNumFacInicial.Text & "');")

        End If
        rsConfiguracion.Close()

        'Numero de facturas rectificativas recuperado de la tabla otros
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Otros where Empresa = " & _diskPath & _companyCode)
        If rsConfiguracion.Read Then
            ' In both branches the shown start is the last corrective number plus one. Only the
            ' missing-row branch also writes an Otros row.
            txtNumRectInicial.Text = txtUltimoRect.Text + 1
        Else
            txtNumRectInicial.Text = txtUltimoRect.Text + 1
            _database.GrabacionBD("Insert Into Otros (Empresa, NumFacInicial) values (" & _diskPath & _companyCode & ",'" & txtNumRectInicial.Text & "');")
        End If
        rsConfiguracion.Close()

        'Numeros de facturas
        txtBoletaInicial.Text = "1"
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Otros where Empresa = " & _diskPath & _companyCode)
        If rsConfiguracion.Read = True Then
            txtBoletaInicial.Text = IIf(IsDBNull(rsConfiguracion("NumFacInicial")), 1, rsConfiguracion("NumFacInicial"))
        Else
            ' When there is still no Otros row, one is created with a starting number of 1.
            _database.GrabacionBD("insert into Otros (Empresa, NumFacInicial) values " & _
                                           "(" & _diskPath & _companyCode & ", 1)")
        End If
        rsConfiguracion.Close()

        'Caja Diaria
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' Cash-per-day is unchecked unless the company row has CajaDiaria true.
            If rsConfiguracion("CajaDiaria") = True Then
                chkCajaDiaria.Checked = True
            Else
                chkCajaDiaria.Checked = False
            End If
        Else
            chkCajaDiaria.Checked = False
        End If
        rsConfiguracion.Close()

        'Pedir Empleado
        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' Employee prompting follows PedirEmpleado. A missing row leaves it unchecked and
            ' issues an update that sets the flag to 0.
            If rsConfiguracion("PedirEmpleado") = True Then
                ChkPedirEmpleado.Checked = True
            Else
                ChkPedirEmpleado.Checked = False
            End If
        Else
            ChkPedirEmpleado.Checked = False
            _database.GrabacionBD("UPDATE Configuracion SET PedirEmpleado = 0 where idEmpresa = " & globalEmpresa)
        End If
        rsConfiguracion.Close()

        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' TicketBai follows the same pattern: it is read from the company row, and when no row
            ' is found the flag is written as 0.
            If rsConfiguracion("TicketBai") = True Then
                chkTicketBai.Checked = True
            Else
                chkTicketBai.Checked = False
            End If
        Else
            chkTicketBai.Checked = False
            _database.GrabacionBD("UPDATE Configuracion SET TicketBai = 0 where idEmpresa = " & globalEmpresa)
        End If
        rsConfiguracion.Close()

        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' VeriFactu is loaded the same way, with 0 written when no row is found.
            If rsConfiguracion("VeriFactu") = True Then
                chkVeriFactu.Checked = True
            Else
                chkVeriFactu.Checked = False
            End If
        Else
            chkVeriFactu.Checked = False
            _database.GrabacionBD("UPDATE Configuracion SET VeriFactu = 0 where idEmpresa = " & globalEmpresa)
        End If
        rsConfiguracion.Close()

        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' Blocking sales without stock is unchecked when the column is false or no row exists.
            If rsConfiguracion("bloqueoSinStock") = True Then chkBloqueoSinStock.Checked = True Else chkBloqueoSinStock.Checked = False
        Else
            chkBloqueoSinStock.Checked = False
        End If
        rsConfiguracion.Close()

        rsConfiguracion = _database.ConsultaBD_DataTableReader("Select * from Configuracion where idEmpresa = " & globalEmpresa)
        If rsConfiguracion.Read Then
            ' Only the exact text "SI" checks this box. When the company row is missing, the box
            ' defaults to checked, unlike the other options.
            If IsDBNull(rsConfiguracion("NoCambiarFecha")) = False AndAlso rsConfiguracion("NoCambiarFecha").ToString = "SI" Then chkNoCambiarFechaVenta.Checked = True Else chkNoCambiarFechaVenta.Checked = False
        Else
            chkNoCambiarFechaVenta.Checked = True
        End If
        rsConfiguracion.Close()


        ' CApturar la ip del Servidor SQL Server
        If System.IO.File.Exists(Application.StartupPath & "\ServidorSql.ini") = True Then
            chkSqlServer.Checked = True
            txtServidorSqlServer.Text = System.IO.File.ReadAllText(Application.StartupPath & "\ServidorSql.ini")
        End If

        ' These run after the checkboxes above are set. The line below reads chkFacturasRect, so
        ' it depends on CargarCheckFacturasRect having run first.
        CargarCheckDobleNumeracion()
        CargarCheckFacturasRect()

        'La condición para poder cambiar el IVA incluido/No IVA incluido 
        'es que esté inactiva la facturación, los arqueos y sin stock
        _correctiveInvoices = chkFacturasRect.Checked
        ' These fields record the state as loaded: TicketBai, the starting invoice number,
        ' VAT-included mode and VeriFactu.
        _ticketBai = chkTicketBai.Checked
        _firstInvoiceNumber = txtNumFacInicial.Text
        _vatIncluded = optIncluido.Checked
        _veriFactu = chkVeriFactu.Checked


        ' Final del proceso
        _canEdit = False
    End Sub

End Class
