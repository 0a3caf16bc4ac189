' Lets the user pick a past sale and reprint it as a receipt and, for invoices and rectifying
' documents, as an A4, A5 or "10" layout invoice. Load opens the database wrapper and reads the
' region, numbering, migration and e-invoicing settings. It then lists the latest invoices; the
' list buttons switch between invoices, boletas and abonos and set esBoleta and EsAbono, which
' later decide which table is checked and which print routine runs. The typed number is verified
' by ExisteNumFactura, which may fall back to a legacy file and set EsBDAnterior, before
' CmdAceptar_Click prints through the Ticketbai, VeriFactu or DisenoTicket routines.
Imports System.Data.OleDb
Imports UtilidadesNet


Public Class ReimpresionTicket
    ''' <summary>
    ''' Receive the stored reference size from Principal.tam.ObtenerDimensiones, then are
    ''' overwritten with the form's actual size once it has been resized.
    ''' </summary>
    Dim anchoOrigen As Double
    Dim altoOrigen As Double
    ''' <summary>
    ''' Created in the Load handler; every query in this form goes through it, so no query method
    ''' can run before Load.
    ''' </summary>
    Dim bd As ConexionNet
    ''' <summary>
    ''' Target of the on-screen keypad, set only when txtNumFactura gets focus; while it is Nothing
    ''' the keypad buttons do nothing.
    ''' </summary>
    Dim CajaTexto As TextBox
    Dim comp As New ComprobacionesNet
    ''' <summary>
    ''' Becomes True when relaciones_fijas holds a 'DobleNumeracion' row; it also enables the boleta
    ''' frame and relabels the boleta button as "Tickets".
    ''' </summary>
    Property DobleNumeracion As Boolean = False
    ''' <summary>
    ''' Drives frBoletaFactura.Visible; set for Peru or Chile or when double numbering exists.
    ''' </summary>
    Dim ActivadoBoletas As Boolean = False
    ''' <summary>
    ''' Backing field of Valor; stays -1 until a number is accepted.
    ''' </summary>
    Dim _valor As Long = -1
    ''' <summary>
    ''' When True, the lookup uses cabecera_boleta, the receipt is printed with ImprimirBoleta and
    ''' all invoice layouts are skipped.
    ''' </summary>
    Property esBoleta As Boolean = False
    ''' <summary>
    ''' Decimal count from Opciones, 0 when null; it is passed to the keypad validator and to every
    ''' printer class.
    ''' </summary>
    Dim Numdecimales As Integer
    ''' <summary>
    ''' impTicket gets the printer name returned by obtenerImpresora, which also writes
    ''' secuenciaCorte and puerto directly; these values are passed unchanged to every
    ''' ImprimirTicket or ImprimirBoleta call.
    ''' </summary>
    Public impTicket As String, secuenciaCorte As String = "", puerto As String = "", fuente As String
    ''' <summary>
    ''' Receives the font by reference from obtenerImpresora during Load.
    ''' </summary>
    Dim FuenteImpTicket As String
    Public numerofactura As Long
    ''' <summary>
    ''' Starts at 35 and is replaced by the printer row's numCaracteres when that row exists.
    ''' </summary>
    Public numCaracteres_ImpTicket As Integer = 35
    ''' <summary>
    ''' Parsed from the FechaMigracion row; HaMigrado is set only when that text is non-empty, and
    ''' it is what enables the legacy-file lookup.
    ''' </summary>
    Dim fechaMigracion As Date
    Dim HaMigrado As Boolean = False
    ''' <summary>
    ''' True for the Peru or Chile region; only then are boletas also searched in the legacy file.
    ''' </summary>
    Dim ChilePeru As Boolean = False
    ''' <summary>
    ''' Set by ExisteNumFactura when the number exists only in the legacy file; CmdAceptar_Click
    ''' reads it right after that call to reopen the same file.
    ''' </summary>
    Dim EsBDAnterior As Boolean = False
    ''' <summary>
    ''' Terminal name matched against Impresoras.terminal, so ObtenerTerminal has to run before
    ''' obtenerImpresora.
    ''' </summary>
    Dim Terminal As String
    ''' <summary>
    ''' Both flags are read once in Load; when both are True, the Ticketbai branches win because
    ''' they are tested first everywhere.
    ''' </summary>
    Dim TicketbaiActivado As Boolean = False
    Dim VeriFactuActivado As Boolean = False
    ''' <summary>
    ''' Set by cargarRectificadas and cleared by the other list buttons; it overrides esBoleta in
    ''' the lookup and switches invoice printing to CrearAbonoModificacion.
    ''' </summary>
    Property EsAbono As Boolean = False

    ''' <summary>
    ''' Number of the accepted document, passed as the document key to every print call.
    ''' </summary>
    Public Property Valor As Long
        Get
            Return _valor
        End Get
        Set(value As Long)
            _valor = value
        End Set
    End Property

    ''' <summary>
    ''' Initialisation is delegated to lanzarPrincipal.
    ''' </summary>
    Public Sub New()

        ' permite lanzar el código de carga del local
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' InitializeComponent must come first because the coloring, resizing and translation calls
    ''' walk the form's controls.
    ''' </summary>
    Public Sub lanzarPrincipal()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Replaces the shared Principal.col with an instance keyed by assembly and type name;
        ' later handlers read their focus and button colors from it.
        Principal.col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

        ' coloreamos los elementos del formulario
        Principal.col.ColorearFormulario(Me)

        ' devuelve las dimensiones originales
        Principal.tam.ObtenerDimensiones(anchoOrigen, altoOrigen)

        'redimensionamos el formulario
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, True)

        ' After CambiarTamaño these hold the resized dimensions, not the stored reference values.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height

        CargarIdiomasNeteleccionado()

        Principal.colorletralabel = Principal.col.Obtenercolorletra
        Principal.colorMarcoBoton = cmd_salir.FlatAppearance.BorderColor
        ' It can be overwritten later by ObtenerDatosIniciales when Opciones has a tipo_programa
        ' value.
        Principal.tipo_programa = obtenerNombreBD()

    End Sub
    ''' <summary>
    ''' Takes the file name of DataSource up to its first dot, e.g. "C:\datos\TPVHosteleria.mdb"
    ''' gives "TPVHosteleria". If the connection string contains "tcp:" or "server" (any case), it
    ''' uses the catalog name instead. The result is upper-cased, giving "TPVHOSTELERIA", which is
    ''' the form ObtenerNombreBDAnterior matches.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim nombrebase As String = ""
        nombrebase = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)
        If LCase(Principal.con.ConnectionString).Contains("tcp:") Or LCase(Principal.con.ConnectionString).Contains("server") Then
            nombrebase = Principal.con.Database
        End If
        Return UCase(nombrebase)

    End Function


    ''' <summary>
    ''' Translation is skipped only when the language is exactly "Castellano".
    ''' </summary>
    Private Sub CargarIdiomasNeteleccionado()
        If Principal.idioma <> "Castellano" Then
            Principal.traductor = New IdiomasNet
            Principal.traductor.TraducirFormulario(Principal.con, Me)
        End If


    End Sub

    ''' <summary>
    ''' Loads the 20 highest invoice numbers into the grid. The LEFT JOIN keeps sales without a
    ''' client; the INNER JOIN drops sales whose payment code has no FormaPago row. Total is
    ''' computed as Total - descuento + recargo, e.g. 100 - 10 + 5 = 95.
    ''' </summary>
    Private Sub cargarVentas()

        Dim cadena = "SELECT TOP 20 Cabecera_Factura.Numero, " &
            " Clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
            " Cabecera_Factura.FechaVenta, " &
            " Cabecera_Factura.impuesto, " &
            " Cabecera_Factura.impuestoincluido, " &
            " (Cabecera_Factura.Total - cabecera_factura.descuento + cabecera_factura.recargo) as Total, " &
            " FormaPago.Nombre as fPago, " &
            " cabecera_factura.Camarero as Empleado " &
            " FROM(Cabecera_Factura LEFT JOIN clientes On Cabecera_Factura.Cliente = clientes.Codigo) " &
            " INNER JOIN FormaPago On Cabecera_Factura.Pago = FormaPago.Codigo " &
            " ORDER BY Cabecera_Factura.Numero DESC "

        Dim TablaVentas = bd.ConsultaBD_DataTable(cadena)
        grid_ventas.DataSource = TablaVentas
        ' Rewrites only grid cells, not the database. With no client row, the Access & operator
        ' treats the nulls as empty text, so the name comes back as a single space and is shown as
        ' "Cliente Generico".
        For Each fila As DataGridViewRow In grid_ventas.Rows
            If fila.Cells("nomcliente").Value.ToString = " " Then
                fila.Cells("nomcliente").Value = "Cliente Generico"
            End If
            ' When tax is not included, the tax is added to the shown total; in the example above,
            ' 95 plus an impuesto of 21 shows 116.
            If fila.Cells("ImpuestoIncluido").Value = False Then
                fila.Cells("total").Value += fila.Cells("Impuesto").Value
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as cargarVentas but reads cabecera_boleta and also returns ClienteLlevar.
    ''' </summary>
    Private Sub cargarVentasBoleta()

        Dim cadena = "SELECT TOP 20 cabecera_boleta.Numero, " &
            " Clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
            " cabecera_boleta.FechaVenta, " &
            " cabecera_boleta.ClienteLlevar, " &
            " Cabecera_boleta.impuesto, " &
            " Cabecera_boleta.impuestoincluido, " &
            " (cabecera_boleta.Total - cabecera_boleta.descuento + cabecera_boleta.recargo) as Total, " &
            " FormaPago.Nombre as fPago, " &
            " cabecera_boleta.Camarero as Empleado " &
            " FROM(cabecera_boleta LEFT JOIN clientes On cabecera_boleta.Cliente = clientes.Codigo) " &
            " INNER JOIN FormaPago On cabecera_boleta.Pago = FormaPago.Codigo " &
            " ORDER BY cabecera_boleta.Numero DESC "

        Dim TablaVentas = bd.ConsultaBD_DataTable(cadena)
        grid_ventas.DataSource = TablaVentas
        For Each fila As DataGridViewRow In grid_ventas.Rows
            If fila.Cells("nomcliente").Value.ToString = " " Then
                fila.Cells("nomcliente").Value = "Cliente Generico"
            End If
            If fila.Cells("ImpuestoIncluido").Value = False Then
                fila.Cells("total").Value += fila.Cells("Impuesto").Value
            End If
        Next

    End Sub
    ''' <summary>
    ''' Any error in this routine is skipped, which leaves the flags at their previous values. Only
    ''' the first ConfiguracionRegional row is read, and the region name is compared
    ''' case-insensitively.
    ''' </summary>
    Private Sub CargarBandera()
        On Error Resume Next
        Dim Consulta As String = "Select bandera,nombre from ConfiguracionRegional"
        Dim dr1 = bd.ConsultaBD_DataTableReader(Consulta)
        If dr1.Read Then
            If IO.File.Exists(Application.StartupPath & "\fotos\banderas\" & dr1("Bandera")) Then
            End If

            If Not IsDBNull(dr1("nombre")) Then
                If LCase(dr1("nombre")) = "peru" Or LCase(dr1("nombre")) = "chile" Then
                    ActivadoBoletas = True
                    ChilePeru = True
                End If
            End If
        End If


        ' Only the presence of the row matters; none of its data is read.
        Consulta = "select indice from relaciones_fijas where indice='DobleNumeracion'"
        dr1 = bd.ConsultaBD_DataTableReader(Consulta)
        If dr1.Read Then
            DobleNumeracion = True
            ActivadoBoletas = True
        End If
        ' Restores normal exception handling for the rest of the form.
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' The order matters: bd must exist before any query, CargarBandera must run before
    ''' frBoletaFactura.Visible is set, and ObtenerTerminal must run before obtenerImpresora uses
    ''' Terminal.
    ''' </summary>
    Private Sub ReimpresionTicket_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bd = New ConexionNet(Principal.con)
        CargarBandera()
        ObtenerTerminal()
        ' The date text must be day/month/year with slashes; any other layout makes ParseExact
        ' throw, and this handler has no error trap.
        Dim dr = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If dr.Read Then
            If Not IsDBNull(dr("datoa")) Then
                If dr("datoa").ToString.Length > 0 Then
                    fechaMigracion = Date.ParseExact(dr("datoa"), "dd/MM/yyyy", Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        dr.Close()


        ' The e-invoicing flags are read through the FacturacionElectronicaPV library's own
        ' wrapper over the same shared connection.
        Dim conexionAux As New FacturacionElectronicaPV.ConexionNet(Principal.con)
        TicketbaiActivado = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoTicketbai(conexionAux)
        VeriFactuActivado = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(conexionAux)

        frBoletaFactura.Visible = ActivadoBoletas
        cargarVentas()
        ObtenerDatosIniciales(bd, Principal.Idterminal)
        ' The printer is looked up for print zone 2 on this terminal; font and line width come
        ' back by reference.
        impTicket = obtenerImpresora(bd, 2, FuenteImpTicket, numCaracteres_ImpTicket)
        ' Receipt reprint is preselected; no invoice layout radio button is set, so no invoice is
        ' produced until one is chosen.
        checkfactura.Checked = False
        check_ticket.Checked = True
        Panelfondo.BackColor = Principal.col.ObtenerColorPadre


        If DobleNumeracion Then
            btVerBoletas.Text = "Tickets"
        End If


        ' Highlights the invoice list button to match the list loaded above.
        Button2.BackColor = Principal.col.ObtenerColor_Foco
        Button3.BackColor = Principal.col.ObtenercolorFondoBoton


    End Sub
    ''' <summary>
    ''' The terminal key is the disk number concatenated with the processor value, with single
    ''' quotes doubled for SQL. If no row matches, Terminal keeps its previous value.
    ''' </summary>
    Public Sub ObtenerTerminal()
        Dim sqlok = "Select * from Opciones_terminal where identificador = '" & Replace(Principal.disco_num & Principal.procesador, "'", "''") & "'"
        Dim dr1 = bd.ConsultaBD_DataTableReader(sqlok)
        If dr1.Read Then
            Terminal = dr1("Terminal")
        End If
        dr1.Close()
    End Sub
    ''' <summary>
    ''' Maps the program type to the legacy database file name expected in the fotos folder. An
    ''' unknown type returns "", and the resulting path is the folder itself, so File.Exists is
    ''' False and no fallback happens.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim res As String = ""
        Select Case Principal.tipo_programa
            Case "TPVHOSTELERIA"
                res = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                res = "123Fastfood.mdb"
            Case "TPVCOPAS"
                res = "123copas.mdb"
            Case "SHOSTELERIA"
                res = "hosteleria.mdb"
            Case "SFASTFOOD"
                res = "hosteleria.mdb"
            Case "SCOPAS"
                res = "hosteleria.mdb"
        End Select
        Return res

    End Function
    ''' <summary>
    ''' Uses the first printer row linked to the given zone and terminal. With no row, the font is
    ''' "FontA11", numCaracteres is left as passed, and "" is returned. With a row, a null font
    ''' becomes "" and a null width becomes 35. The cut sequence and port are written to the form
    ''' fields rather than returned.
    ''' </summary>
    Public Function obtenerImpresora(bd As ConexionNet, zona As Long, ByRef fuente As String, ByRef numCaracteres As Integer) As String
        Dim consultaTicket = "SELECT Impresoras.* 
                            From Impresoras INNER Join ImpresoraTerminal On Impresoras.codigo = ImpresoraTerminal.Codigo
                            Where ImpresoraTerminal.zonaimpresion = " & zona & " And Impresoras.terminal = '" & Replace(Terminal, "'", "''") & "'"
        fuente = "FontA11"
        Dim dbimpresora = bd.ConsultaBD_DataTableReader(consultaTicket)
        Dim sImpresora = ""
        If dbimpresora.Read Then
            fuente = IIf(IsDBNull(dbimpresora("fuente")), "", dbimpresora("fuente"))
            sImpresora = dbimpresora("impresora")
            numCaracteres = IIf(IsDBNull(dbimpresora("numCaracteres")), 35, dbimpresora("numCaracteres"))
            secuenciaCorte = IIf(IsDBNull(dbimpresora("secuencia_corte")), "", dbimpresora("secuencia_corte"))
            puerto = IIf(IsDBNull(dbimpresora("puerto")), "", dbimpresora("puerto"))

        End If
        dbimpresora.Close()
        Return sImpresora

    End Function
    ''' <summary>
    ''' Only the first Opciones row is read; a non-null tipo_programa there overrides the value
    ''' derived from the database name.
    ''' </summary>
    Public Sub ObtenerDatosIniciales(bd As ConexionNet, idterminal As String)
        'Opciones de la aplicacion
        idterminal = Principal.disco_num & Principal.procesador

        Dim sql = "Select * from Opciones"
        Dim dr1 = bd.ConsultaBD_DataTableReader(sql)
        If dr1.Read() Then

            Numdecimales = IIf(IsDBNull(dr1("NumDecimales")), 0, dr1("NumDecimales"))
            If Not IsDBNull(dr1("tipo_programa")) Then

                Principal.tipo_programa = dr1("tipo_programa")
            End If


        End If
        dr1.Close()


    End Sub

    ''' <summary>
    ''' Closes with Cancel so the caller can tell that nothing was confirmed.
    ''' </summary>
    Private Sub cmd_salir_Click(sender As Object, e As EventArgs) Handles cmd_salir.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Header clicks report RowIndex -1 and are ignored; otherwise the row's number is copied for
    ''' CmdAceptar.
    ''' </summary>
    Private Sub grid_ventas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_ventas.CellClick
        If e.RowIndex > -1 Then

            txtNumFactura.Text = grid_ventas.Rows(e.RowIndex).Cells("numero").Value

        End If

    End Sub

    ''' <summary>
    ''' A single handler serves the digit buttons and CE; each button's Tag says what it types.
    ''' </summary>
    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click, bt_0.Click, bt_1.Click, bt_2.Click, bt_3.Click, bt_4.Click, bt_5.Click, bt_6.Click, bt_8.Click, bt_9.Click, bt_ce.Click
        EscribirTeclado(sender)
    End Sub
    ''' <summary>
    ''' A Tag longer than one character is a command, and only "BORRAR" maps to backspace. A
    ''' single-character Tag is passed to comp.textoNumerico with the decimal count, and the
    ''' returned character is appended. Fully selected text is cleared first, so pressing 5 over a
    ''' selected "123" leaves "5"; the caret is then moved to the end.
    ''' </summary>
    Sub EscribirTeclado(tecla As Object)

        Dim KeyAscii As Integer
        If CajaTexto IsNot Nothing Then
            ' Si seleccionamos todo el texto, eliminamos el contenido
            If CajaTexto.SelectionLength = CajaTexto.Text.Length Then
                CajaTexto.Text = ""
            End If
            ' para que cuando seleccione el control se sitúe el cursos al final
            CajaTexto.SelectionStart = CajaTexto.Text.Length
            Dim tec As Button = tecla
            If tec.Tag.Length > 1 Then
                If tec.Tag = "BORRAR" Then
                    KeyAscii = Keys.Back
                End If
            Else
                Dim resultado As Char = comp.textoNumerico(tec.Tag, CajaTexto, Numdecimales)
                KeyAscii = Asc(resultado)
            End If
            ' From here on, errors while writing to the box are skipped.
            On Error Resume Next
            If CajaTexto.ReadOnly = False Then
                ' Backspace always removes the last character, whatever the caret position: "123"
                ' becomes "12". On an empty box the Else branch runs, and it ignores backspace.
                If KeyAscii = Keys.Back And Len(CajaTexto.Text) > 0 Then
                    CajaTexto.Text = CajaTexto.Text.Substring(0, Len(CajaTexto.Text) - 1)
                Else
                    If KeyAscii <> Keys.Back And KeyAscii <> Keys.Enter Then
                        CajaTexto.Text = CajaTexto.Text & Chr(KeyAscii)
                    End If
                End If
            End If
            On Error GoTo 0
        End If
    End Sub

    ''' <summary>
    ''' Makes this box the keypad target and marks it with the focus color.
    ''' </summary>
    Private Sub txtNumFactura_GotFocus(sender As Object, e As EventArgs) Handles txtNumFactura.GotFocus
        CajaTexto = sender
        txtNumFactura.BackColor = Principal.col.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Enter accepts and Escape exits. Any other key goes through comp.textoSoloNumeros, which
    ''' returns the character that is actually kept.
    ''' </summary>
    Private Sub txtNumFactura_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumFactura.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Return) Then
            CmdAceptar_Click(sender, Nothing)
        ElseIf e.KeyChar = Convert.ToChar(Keys.Escape) Then
            cmd_salir_Click(sender, Nothing)
        Else
            e.KeyChar = comp.textoSoloNumeros(e.KeyChar)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing on empty input. ExisteNumFactura has to run before EsBDAnterior is read,
    ''' because it resets and sets that flag.
    ''' </summary>
    Private Sub CmdAceptar_Click(sender As Object, e As EventArgs) Handles CmdAceptar.Click
        Dim tipo_imp As String = "0"

        If txtNumFactura.Text.Length > 0 Then
            If ExisteNumFactura(txtNumFactura.Text, esBoleta) Then

                ' Both default to the shared connection and are switched to the legacy file when
                ' the number was found only there.
                Dim bdLocal = bd
                Dim conexion = Principal.con
                ' Val reads the leading numeric part, so "12a" gives 12.
                numerofactura = Val(txtNumFactura.Text)
                Me.Valor = IIf(IsDBNull(Val(txtNumFactura.Text)), 0, Val(txtNumFactura.Text))
                ' Reopens the legacy file that ExisteNumFactura found; the connection is closed
                ' after all printing.
                If EsBDAnterior Then
                    Dim nombrevieja = ObtenerNombreBDAnterior()
                    If IO.File.Exists(Application.StartupPath & "\fotos\" & nombrevieja) Then

                        Dim cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombrevieja & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"

                        Dim con1 = New OleDbConnection(cadenaConexion)
                        If con1.State = ConnectionState.Closed Then
                            con1.Open()
                        End If
                        Dim bd1 = New ConexionNet(con1)
                        bdLocal = bd1
                        conexion = con1

                    End If
                End If

                ' The Ticketbai and VeriFactu routines receive the shared Principal.con, so only
                ' the DisenoTicket branch can read a legacy-file document.
                If check_ticket.Checked Then
                    If TicketbaiActivado Then
                        Dim conexionAux As New FacturacionElectronicaPV.ConexionNet(Principal.con)
                        'Imprimir Factura
                        Dim ImprimirFac_R As New FacturacionElectronicaPV.Imprimir_R(conexionAux, Principal.Idterminal, Numdecimales, -1, 1)
                        If Not esBoleta Then
                            ImprimirFac_R.ImprimirTicket(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto, False, EsAbono, False)
                        Else
                            ImprimirFac_R.ImprimirBoleta(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto)
                        End If
                    Else
                        If VeriFactuActivado Then
                            Dim conexionAux As New FacturacionElectronicaPV.ConexionNet(Principal.con)
                            'Imprimir Factura
                            Dim ImprimirFac_R As New FacturacionElectronicaPV.ImprimirVF_R(conexionAux, Principal.Idterminal, Numdecimales, -1, 1)
                            If Not esBoleta Then
                                ImprimirFac_R.ImprimirTicket(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto, False, EsAbono, False)
                            Else
                                ImprimirFac_R.ImprimirBoleta(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto)
                            End If
                        Else
                            ' Errors raised by the DisenoTicket receipt print are skipped, so
                            ' invoice printing and the connection close still run.
                            On Error Resume Next
                            Dim ImprimirFac_R As New DisenoTicket.Imprimir(bdLocal, Principal.Idterminal, Numdecimales, -1, 1, False)

                            If Not esBoleta Then
                                ImprimirFac_R.ImprimirTicket(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto, False, EsAbono, False)
                            Else
                                ImprimirFac_R.ImprimirBoleta(impTicket, numCaracteres_ImpTicket, Me.Valor, "0", "0,00", secuenciaCorte, puerto)
                            End If
                            On Error GoTo 0
                        End If
                    End If
                End If

                ' checkfactura is not read here; the layout radio buttons alone decide. Their
                ' CheckedChanged handlers keep at most one checked, so at most one of the three
                ' blocks prints.
                If Not esBoleta Then
                    If Rb_a4.Checked Then
                        If TicketbaiActivado Then
                            Dim tamaño As Size
                            Dim posicion As Point
                            ' Places an 800x200 window near the form's center: for a 1024x768
                            ' form, (1024/2 - 400, 768/2 - 100) = (112, 284).
                            posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                            tamaño = New Size(800, 200)
                            Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                            coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                            Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                            ' The Ticketbai invoice class builds its own coloring and resizing
                            ' objects on Principal.con instead of using Principal.col and
                            ' Principal.tam.
                            Dim factura As New FacturacionElectronicaPV.ImprimirFactura_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                            ' Rectifying documents use one creation method with a layout tag;
                            ' ordinary invoices use a method per layout.
                            If EsAbono Then
                                factura.CrearAbonoModificacion(Me.Valor, "A4")
                            Else
                                factura.CrearFactura(Me.Valor, esBoleta)
                            End If
                        Else
                            If VeriFactuActivado Then
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)
                                Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                                coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                                Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                                Dim factura As New FacturacionElectronicaPV.ImprimirFacturaVF_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A4")
                                Else
                                    factura.CrearFactura(Me.Valor, esBoleta)
                                End If
                            Else
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)


                                ' Only this branch receives conexion, which may point at the
                                ' legacy file.
                                Dim factura As New DisenoTicket.ImprimirFactura(conexion, Principal.conexionInformes, posicion, tamaño, Principal.col, Principal.tam, Principal.idioma, "")
                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A4")
                                Else
                                    factura.CrearFactura(Me.Valor, esBoleta)
                                End If
                            End If
                        End If
                    End If


                    ' Same three-way backend choice as A4, using CrearFacturaA5 or the "A5" abono
                    ' tag.
                    If rb_a5.Checked Then
                        If TicketbaiActivado Then
                            Dim tamaño As Size
                            Dim posicion As Point
                            posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                            tamaño = New Size(800, 200)
                            Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                            coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                            Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                            Dim factura As New FacturacionElectronicaPV.ImprimirFactura_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                            If EsAbono Then
                                factura.CrearAbonoModificacion(Me.Valor, "A5")
                            Else
                                factura.CrearFacturaA5(Me.Valor, esBoleta)
                            End If
                        Else
                            If VeriFactuActivado Then
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)
                                Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                                coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                                Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                                Dim factura As New FacturacionElectronicaPV.ImprimirFacturaVF_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A5")
                                Else
                                    factura.CrearFacturaA5(Me.Valor, esBoleta)
                                End If
                            Else
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)


                                Dim factura As New DisenoTicket.ImprimirFactura(conexion, Principal.conexionInformes, posicion, tamaño, Principal.col, Principal.tam, Principal.idioma, "")
                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A5")
                                Else
                                    factura.CrearFacturaA5(Me.Valor, esBoleta)
                                End If
                            End If
                        End If
                    End If
                    ' Same again for the "10" layout, using CrearFactura10 or the "A10" tag.
                    If rb_10.Checked Then
                        If TicketbaiActivado Then
                            Dim tamaño As Size
                            Dim posicion As Point
                            posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                            tamaño = New Size(800, 200)
                            Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                            coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                            Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                            Dim factura As New FacturacionElectronicaPV.ImprimirFactura_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                            If EsAbono Then
                                factura.CrearAbonoModificacion(Me.Valor, "A10")
                            Else
                                factura.CrearFactura10(Me.Valor, esBoleta)
                            End If
                        Else
                            If VeriFactuActivado Then
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)
                                Dim coloreaPadre As FacturacionElectronicaPV.ColorearNet
                                coloreaPadre = New FacturacionElectronicaPV.ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)

                                Dim Dimension As New FacturacionElectronicaPV.RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
                                Dim factura As New FacturacionElectronicaPV.ImprimirFacturaVF_R(Principal.con, Principal.conexionInformes, posicion, tamaño, coloreaPadre, Dimension, Principal.idioma, "")

                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A10")
                                Else
                                    factura.CrearFactura10(Me.Valor, esBoleta)
                                End If
                            Else
                                Dim tamaño As Size
                                Dim posicion As Point
                                posicion = New Point(Me.Width / 2 - 400, Me.Height / 2 - 100)
                                tamaño = New Size(800, 200)


                                Dim factura As New DisenoTicket.ImprimirFactura(conexion, Principal.conexionInformes, posicion, tamaño, Principal.col, Principal.tam, Principal.idioma, "")
                                If EsAbono Then
                                    factura.CrearAbonoModificacion(Me.Valor, "A10")
                                Else
                                    factura.CrearFactura10(Me.Valor, esBoleta)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Closes only a legacy connection opened above; the shared connection stays open
                ' for the rest of the form.
                If conexion IsNot Principal.con Then
                    conexion.Close()
                End If
            Else
                ' Also shown when the document exists only in a legacy file that the fallback
                ' rules do not search.
                MsgBox("El numero de ticket que ha introducido no existe", MsgBoxStyle.Information, "Seleccion de venta cerrada")
                txtNumFactura.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets EsBDAnterior, then normalises the number through CLng(Val()), so "007" becomes "7"
    ''' and non-numeric text becomes "0". The SQL is built from that number only. The table is
    ''' cabecera_factura, or cabecera_boleta for boletas, and EsAbono is tested last, so
    ''' cabecera_abono wins.
    ''' </summary>
    Private Function ExisteNumFactura(numeroticket As String, Optional esBoleta As Boolean = False) As Boolean
        Dim resp = False
        EsBDAnterior = False
        numeroticket = CLng(Val(numeroticket)).ToString
        Dim consulta = "Select count(numero) as cantidad from cabecera_factura where numero = " & numeroticket
        If esBoleta Then
            consulta = "Select count(numero) as cantidad from cabecera_boleta where numero = " & numeroticket
        End If
        If EsAbono Then
            consulta = "Select count(numero) as cantidad from cabecera_abono where numero = " & numeroticket
        End If

        Dim dr1 = bd.ConsultaBD_DataTableReader(consulta)

        If dr1.Read Then
            If dr1("cantidad") > 0 Then
                resp = True
            End If
        End If
        dr1.Close()

        ' Abonos are never searched in the legacy file. Invoices are searched there after
        ' migration; boletas only when the region is Chile or Peru.
        If Not resp And Not EsAbono Then
            If HaMigrado Then
                Dim lanzar As Boolean = False
                If ChilePeru And esBoleta = True Then lanzar = True
                If Not esBoleta Then lanzar = True
                If lanzar Then
                    Dim nombrevieja = ObtenerNombreBDAnterior()
                    If IO.File.Exists(Application.StartupPath & "\fotos\" & nombrevieja) Then

                        Dim cadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\fotos\" & nombrevieja & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"

                        ' This connection is opened and closed inside this call; CmdAceptar_Click
                        ' opens its own when it prints.
                        Dim con1 = New OleDbConnection(cadenaConexion)
                        If con1.State = ConnectionState.Closed Then
                            con1.Open()
                        End If
                        Dim bd1 = New ConexionNet(con1)


                        ' Uses cabecera_factura unless this is a Chile or Peru boleta.
                        consulta = "Select count(numero) as cantidad from cabecera_factura where numero = " & numeroticket
                        If ChilePeru Then
                            If esBoleta Then
                                consulta = "Select count(numero) as cantidad from cabecera_boleta where numero = " & numeroticket
                            End If
                        End If
                        dr1 = bd1.ConsultaBD_DataTableReader(consulta)

                        If dr1.Read Then
                            If dr1("cantidad") > 0 Then
                                resp = True
                                ' Tells CmdAceptar_Click to print from the legacy file.
                                EsBDAnterior = True
                            End If
                        End If
                        dr1.Close()
                        con1.Close()

                    End If
                End If

            End If
        End If
        Return resp


    End Function

    ''' <summary>
    ''' Focus is set on Shown so that GotFocus makes the number box the keypad target at once.
    ''' </summary>
    Private Sub reimpresionticket_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNumFactura.Focus()
    End Sub


    ''' <summary>
    ''' Clears both type flags so that lookup and printing treat the number as an invoice.
    ''' </summary>
    Private Sub btnVerFacturas_Click(sender As Object, e As EventArgs) Handles btnVerFacturas.Click

        EsAbono = False
        esBoleta = False
        cargarVentas()

    End Sub

    ''' <summary>
    ''' With EsAbono cleared, esBoleta decides both the lookup table and the receipt routine.
    ''' </summary>
    Private Sub btVerBoletas_Click(sender As Object, e As EventArgs) Handles btVerBoletas.Click
        EsAbono = False
        esBoleta = True
        cargarVentasBoleta()
    End Sub

    ''' <summary>
    ''' The three layout handlers return early on uncheck, so clearing the other options does not
    ''' cascade. Choosing a layout also ticks checkfactura.
    ''' </summary>
    Private Sub Rb_a4_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_a4.CheckedChanged
        If Not Rb_a4.Checked Then Return
        checkfactura.Checked = True
        rb_10.Checked = False
        rb_a5.Checked = False
    End Sub

    Private Sub rb_a5_CheckedChanged(sender As Object, e As EventArgs) Handles rb_a5.CheckedChanged
        If Not rb_a5.Checked Then Return
        checkfactura.Checked = True
        rb_10.Checked = False
        Rb_a4.Checked = False
    End Sub

    Private Sub rb_10_CheckedChanged(sender As Object, e As EventArgs) Handles rb_10.CheckedChanged
        If Not rb_10.Checked Then Return
        checkfactura.Checked = True
        Rb_a4.Checked = False
        rb_a5.Checked = False
    End Sub

    Private Sub Checkfactura_CheckedChanged(sender As Object, e As EventArgs) Handles checkfactura.CheckedChanged

    End Sub

    ''' <summary>
    ''' Same effect as btnVerFacturas, and also swaps the highlight between the two list buttons.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Button2.BackColor = Principal.col.ObtenerColor_Foco
        Button3.BackColor = Principal.col.ObtenercolorFondoBoton
        EsAbono = False
        esBoleta = False
        cargarVentas()
    End Sub

    ''' <summary>
    ''' esBoleta keeps its previous value here; the lookup still uses cabecera_abono because EsAbono
    ''' is tested last there.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button3.BackColor = Principal.col.ObtenerColor_Foco
        Button2.BackColor = Principal.col.ObtenercolorFondoBoton
        cargarRectificadas()
    End Sub
    ''' <summary>
    ''' Loads up to 40 rectifying documents with a number above zero. FormaPago uses a LEFT JOIN
    ''' here, so documents without a matching payment method are still listed. The client name and
    ''' tax adjustments match cargarVentas.
    ''' </summary>
    Private Sub cargarRectificadas()
        EsAbono = True

        Dim cadena = "SELECT TOP 40 Cabecera_abono.Numero, " &
            " Clientes.nombre & ' ' & clientes.apellidos as nomCliente, " &
            " Cabecera_abono.FechaVenta, " &
            " Cabecera_abono.impuesto, " &
            " Cabecera_abono.impuestoincluido, " &
            " (Cabecera_abono.Total - Cabecera_abono.descuento + Cabecera_abono.recargo) as Total, " &
            " FormaPago.Nombre as fPago, " &
            " Cabecera_abono.Camarero as Empleado " &
            " FROM(Cabecera_abono LEFT JOIN clientes On Cabecera_abono.Cliente = clientes.Codigo) " &
            " LEFT JOIN FormaPago On Cabecera_abono.Pago = FormaPago.Codigo " &
             " where Cabecera_abono.Numero > 0 " &
            " ORDER BY Cabecera_abono.Numero DESC "

        Dim TablaVentas = bd.ConsultaBD_DataTable(cadena)
        grid_ventas.DataSource = TablaVentas
        For Each fila As DataGridViewRow In grid_ventas.Rows
            If fila.Cells("nomcliente").Value.ToString = " " Then
                fila.Cells("nomcliente").Value = "Cliente Generico"
            End If
            If fila.Cells("ImpuestoIncluido").Value = False Then
                fila.Cells("total").Value += fila.Cells("Impuesto").Value
            End If
        Next
    End Sub
End Class
