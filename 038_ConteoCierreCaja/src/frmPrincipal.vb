' Runs a till's cash count and closing. The operator enters how many coins or notes of each value
' are in the till, the form sets these against the card takings and overall billing of the last
' seven days, and closing writes a CAJA row, stamps that till's unclosed documents with its code
' and prints a closing ticket. A constructor sets up the connection, colours, size and language
' before `lanzarPrincipal` builds the controls, and `PantallaInicial` runs on Load to fill them.
' `numcaja` comes from the personal table and filters every query on `verifactu_Emisor`, so it
' must be loaded before any total.
Imports System.Data.OleDb
Imports System.IO
Imports FacturacionElectronicaPV
Imports Listados_Caja_Ventas
Imports Utilidades

Public Class frmPrincipal
    Dim _ConexionBD As ConexionBD
    Dim NumDecimales As Integer = 2
    ''' <summary>
    ''' Till name read from personal.Nombre in `PantallaInicial`. It filters every query and update
    ''' on `verifactu_Emisor` and is converted with `CInt` when the closing ticket is printed.
    ''' </summary>
    Dim numcaja As String = ""
    ''' <summary>
    ''' Set together with `CadenaMigracion` by `CargarDatosMigracion` and passed to the local insert
    ''' and update helpers and to the closing listing.
    ''' </summary>
    Dim DeclararTotal As Boolean = False
    Dim CadenaMigracion As String = ""
    ''' <summary>
    ''' Opening cash for today read by `cargardatosconteo`, or 0 when there is no row. It is handed
    ''' to the closing listing.
    ''' </summary>
    Dim CierreTotal As Double

    ''' <summary>
    ''' True only when parametros_tpv.CORREO_EMAIL equals one fixed string. It stops the card and
    ''' billing totals from loading and is passed to the listing.
    ''' </summary>
    Dim SinConteoCIerreCiego As Boolean
    Private conn As OleDbConnection 'produccion
    ''' <summary>
    ''' Second Jet connection to utilidades.mdb, opened by `AbroConexionInformes` and closed when
    ''' the form is disposed.
    ''' </summary>
    Private connInformes As OleDbConnection 'produccion
    Dim _redimensionar As Redimensionar
    Dim cl As Colorear
    Dim _vari As New VariablesIniciales
    Dim DiscoGlobal As String
    Dim ProcGlobal As String
    ''' <summary>
    ''' Baseline width and height that the resize handlers scale from. Each scaling step replaces
    ''' them with the form's new size.
    ''' </summary>
    Dim AnchoFormulario As Double
    Dim AltoFormulario As Double
    ''' <summary>
    ''' Window state seen on the previous Resize event, kept so a restore from maximised can be
    ''' detected.
    ''' </summary>
    Dim EstadoAnterior As FormWindowState = FormWindowState.Normal
    Dim idiomaGlobal As String
    Dim Apli_Bdatos As String
    Dim NombreBaseDatos As String
    Private TraduccionIdioma As Utilidades.Idiomas
    Dim ColorFormularios As Color
    Dim ColorLetraFormularios As Color
    ''' <summary>
    ''' Empty, or ";HISTORICO=SI" on historic connections. It is passed as the `Format` pattern for
    ''' every date written into the queries.
    ''' </summary>
    Dim FormatoHora_Minuto As String = ""
    Dim esHistorico As Boolean = False

    ''' <summary>
    ''' Single live instance handed out by `Instance`. The exit button clears it.
    ''' </summary>
    Private Shared _instancia As frmPrincipal

    ''' <summary>
    ''' Returns the live form and brings it to the front. A new form is built only when none exists
    ''' or the last one was disposed, so on reuse the arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String) As frmPrincipal
        Get
            If _instancia Is Nothing OrElse _instancia.IsDisposed Then
                _instancia = New frmPrincipal(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _instancia.Activate()
            End If
            Return _instancia
        End Get
    End Property

    ''' <summary>
    ''' The order matters: `conn`, `cl`, `_redimensionar` and `idiomaGlobal` must be set before
    ''' `lanzarPrincipal`, because that call runs `InitializeComponent` and then uses all of them
    ''' for colouring, sizing and translation.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)

        conn = conexion

        _ConexionBD = New ConexionBD(conn)

        DiscoGlobal = disco
        ProcGlobal = proc


        ' The form's key for `Colorear` is the assembly name plus the form's type name.
        cl = New Utilidades.Colorear(conn, DiscoGlobal, ProcGlobal, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType().ToString)

        'Asignamos el tamaño recibido del formulario frmPpal
        _redimensionar = tamaño

        idiomaGlobal = idiomaTrad

        ' Disk plus processor identifies this installation. It is the code looked up in personal
        ' and in horario_caja.
        Apli_Bdatos = DiscoGlobal + ProcGlobal

        'Abrimos la conexión con la base de datos de informes
        AbroConexionInformes()
        NombreBaseDatos = obtenerNombreBD()

        'MODIFICADO PARA AÑADIR LA TRADUCCION DE LOS IDIOMAS
        lanzarPrincipal()

        ' A connection string that names either historic database, whatever its case, switches on
        ' historic mode and the date pattern above.
        Dim cadenacon As String = LCase(_ConexionBD._conexion.ConnectionString)
        If cadenacon.Contains("facturacioncuenta") = True Or cadenacon.Contains("facturacioncopia") = True Then
            esHistorico = True
            FormatoHora_Minuto = ";HISTORICO=SI"
        End If

    End Sub

    ''' <summary>
    ''' Standalone start: disk and processor come from utilidades.mdb, the connection is opened by
    ''' `ConexionBD.AbrirConexion`, and a new `Redimensionar` is built here instead of being
    ''' received.
    ''' </summary>
    Public Sub New()

        ObtenerDisco_Procesador(DiscoGlobal, ProcGlobal)

        _ConexionBD = ConexionBD.AbrirConexion
        conn = _ConexionBD._conexion

        _redimensionar = New Redimensionar(conn, DiscoGlobal, ProcGlobal)

        cl = New Utilidades.Colorear(conn, DiscoGlobal, ProcGlobal, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType().ToString)
        Apli_Bdatos = DiscoGlobal + ProcGlobal
        'Abrimos la conexión con la base de datos de informes
        AbroConexionInformes()
        NombreBaseDatos = obtenerNombreBD()

        idiomaGlobal = "ES"
        ' Only the first informacionempresa row is read. A null idiomaultimo keeps "ES".
        Dim DrIdioma As OleDbDataReader = _ConexionBD.ConsultaBD("SELECT * FROM INFORMACIONEMPRESA")
        If DrIdioma.Read Then
            idiomaGlobal = IIf(IsDBNull(DrIdioma("idiomaultimo")), "ES", DrIdioma("idiomaultimo"))
        End If
        DrIdioma.Close()

        lanzarPrincipal()

        Dim cadenacon As String = LCase(_ConexionBD._conexion.ConnectionString)
        If cadenacon.Contains("facturacioncuenta") = True Or cadenacon.Contains("facturacioncopia") = True Then
            esHistorico = True
            FormatoHora_Minuto = ";HISTORICO=SI"
        End If


    End Sub

    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared instance before closing makes the next `Instance` call build a fresh
        ' form.
        _instancia = Nothing
        Me.Close()
    End Sub

    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Wraps the same connection in a new `ConexionBD` before the screen is filled.
        _ConexionBD = New ConexionBD(conn)
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' Order matters: migration settings and the denomination boxes come first, then the decimal
    ''' count and the till name. The name must be known before the opening cash and the totals are
    ''' loaded, and the closing flag must be read before it decides whether the totals load at all.
    ''' </summary>
    Public Sub PantallaInicial()

        CargarDatosMigracion()
        MontoDinero()


        Dim drEmp = _ConexionBD.ConsultaBD_DataTableReader("select * from informacionempresa")
        If drEmp.Read Then
            ' NumDecimales starts at 2 and is replaced here, or set to 0 when CODIGOEMPRESA is
            ' null. It is the decimal count for every FormatNumber call and for the key-press
            ' check.
            NumDecimales = IIf(IsDBNull(drEmp("CODIGOEMPRESA")), 0, drEmp("CODIGOEMPRESA"))
        End If

        ' If no personal row matches, `numcaja` keeps its previous value, empty on first load.
        Dim drDependiente = _ConexionBD.ConsultaBD_DataTableReader("SELECT * FROM personal WHERE codigo='" & EscaparSQL(Apli_Bdatos) & "'")
        If drDependiente.Read Then
            numcaja = drDependiente("Nombre")
        End If

        ' Replaces the "%0%" placeholder with the till name. After the first call the placeholder
        ' is gone, so a repeat call changes nothing.
        Label1.Text = Label1.Text.Replace("%0%", numcaja)

        'Para la mensajería a mostrar en pantalla
        Panel2.Location = Panel1.Location

        CargarConteoCierreCiego()

        cargardatosconteo()

        If SinConteoCIerreCiego = False Then
            CargarTotalTarjetas()
            CargarFacturacionTotal()
        End If

        LocucionVozMini1.ColorFondoBoton = cl.ObtenerColor_MarcoBoton
        ' Places the voice control beside `Button2`, halfway down its height.
        LocucionVozMini1.Top = Button2.Top + Button2.Height / 2
        LocucionVozMini1.Left = Button2.Left - 21

    End Sub

    ''' <summary>
    ''' Resets the flag on every call, then sets it only when the first parametros_tpv row holds
    ''' that exact CORREO_EMAIL value. A null, empty or missing row leaves it False.
    ''' </summary>
    Public Sub CargarConteoCierreCiego()
        SinConteoCIerreCiego = False
        Dim dr As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader("select conteo_cierre_ciego, CORREO_EMAIL from parametros_tpv")

        If dr.Read Then
            If IsDBNull(dr("CORREO_EMAIL")) = False Then
                If dr("CORREO_EMAIL").ToString.Length > 0 Then
                    If dr("CORREO_EMAIL").ToString = "4444444444" Then
                        SinConteoCIerreCiego = True
                    End If
                End If
            End If
        End If
        dr.Close()


    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click

        ' Looks for a file named after the lower-cased title, minus the "Texto ABC" text, with the
        ' ".ejecutable" extension in the start-up folder. It starts that file only if it exists.
        If File.Exists(Application.StartupPath & "\" & LCase(Replace(lblTitulo.Text, "Texto ABC", "")) & ".ejecutable") Then
            Dim p As Process = Process.Start(Application.StartupPath & "\" & LCase(Replace(lblTitulo.Text, "Texto ABC", "")) & ".ejecutable")
        End If
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        ' Opens the regional settings form on the same connection, disk, processor, sizing and
        ' language.
        Dim frconfreginal = New ConfRegional.frm_Principal(conn, DiscoGlobal, ProcGlobal, _redimensionar, idiomaGlobal)
        frconfreginal.Show()
    End Sub

    Private Sub limpiar()

        ct_inicial.Text = ""

    End Sub

    Private Sub ct_inicial_GotFocus(sender As Object, e As EventArgs) Handles ct_inicial.GotFocus
        sender.BackColor = cl.ObtenerColor_Foco
    End Sub

    Private Sub ct_inicial_LostFocus(sender As Object, e As EventArgs) Handles ct_inicial.LostFocus
        sender.BackColor = cl.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Rebuilds one label and box pair per denomination. Old pairs are removed by index from 0
    ''' upward until a name is missing. `Controls.Find` searches nested controls, so it finds pairs
    ''' inside `Panel1`.
    ''' </summary>
    Private Sub MontoDinero()

        'borramos los controles que hubiera anteriormente
        Dim id As Integer = 0
        While Me.Controls.Find("TTipo_Aux" & id, True).Count > 0
            Panel1.Controls.Remove(Me.Controls.Find("TTipo_Aux" & id, True)(0))
            Panel1.Controls.Remove(Me.Controls.Find("LTipo_Aux" & id, True)(0))
            id = id + 1
        End While

        Dim listtipos As New List(Of String)
        Dim drTipMon As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader("select * from tipomoneda order by codigo")
        While drTipMon.Read
            ' A null or empty tipo throws away every value collected so far and empties
            ' monedasentrada. Only the rows after the last blank one end up in the list.
            If Not IsDBNull(drTipMon("tipo")) Then
                If drTipMon("tipo").ToString.Length > 0 Then
                    listtipos.Add(drTipMon("tipo"))
                Else
                    Dim gr As Integer = _ConexionBD.GrabacionBD("DELETE FROM monedasentrada")
                    listtipos.Clear()
                End If

            Else
                Dim gr As Integer = _ConexionBD.GrabacionBD("DELETE FROM monedasentrada")
                listtipos.Clear()
            End If
        End While
        ' If the list is empty, fifteen fixed values from 0,01 to 500,00 are used. That means the
        ' list is never empty, so `TTipo_Aux0` always exists for the Shown handler.
        If listtipos.Count = 0 Then
            listtipos.Add("0,01")
            listtipos.Add("0,02")
            listtipos.Add("0,05")
            listtipos.Add("0,10")
            listtipos.Add("0,20")
            listtipos.Add("0,50")
            listtipos.Add("1,00")
            listtipos.Add("2,00")
            listtipos.Add("5,00")
            listtipos.Add("10,00")
            listtipos.Add("20,00")
            listtipos.Add("50,00")
            listtipos.Add("100,00")
            listtipos.Add("200,00")
            listtipos.Add("500,00")
        End If

        id = 0
        For Each obje In listtipos
            Dim ltipo As New Label
            ltipo.Name = "LTipo_Aux" & id
            ltipo.Text = obje
            ltipo.Font = lblTipo_Aux.Font
            ltipo.AutoSize = False
            ltipo.Size = lblTipo_Aux.Size
            ltipo.TextAlign = lblTipo_Aux.TextAlign
            ltipo.ForeColor = cl.Obtenercolorletra
            Panel1.Controls.Add(ltipo)

            Dim itipo As New TextBox
            itipo.Name = "TTipo_Aux" & id
            itipo.Text = ""
            itipo.Font = txtTipo_Aux.Font
            ' The box's face value is kept in `Tag` for `TotalizarEstado`. `CDbl` parses with the
            ' current culture, so the fallback values written with a comma assume a comma decimal
            ' separator.
            itipo.Tag = CDbl(obje)
            Panel1.Controls.Add(itipo)
            itipo.Location = txtTipo_Aux.Location
            ' Boxes 1 to 8 stack 20 pixels below the one before. Box 9 starts a second column at
            ' the template's top, shifted right by one box, one label and 20 pixels, and later
            ' boxes stack under it. With the fifteen fallback values that gives columns of nine
            ' and six.
            If id > 0 And id <> 9 Then
                Dim itip As TextBox = CType(Controls.Find("TTipo_Aux" & id - 1, True)(0), TextBox)
                itipo.Top = itip.Top + itip.Height + 20
                itipo.Left = itip.Left
            ElseIf id = 9 Then
                itipo.Top = txtTipo_Aux.Top
                itipo.Left = txtTipo_Aux.Left + txtTipo_Aux.Width + lblTipo_Aux.Width + 20
            End If

            ' Any change to a count recomputes the total. Each key press is filtered to numeric
            ' input using `NumDecimales`.
            AddHandler itipo.TextChanged, AddressOf TotalizarEstado
            AddHandler itipo.GotFocus, AddressOf TextBox_GotFocus
            AddHandler itipo.LostFocus, AddressOf TextBox_LostFocus
            AddHandler itipo.KeyPress, AddressOf completarpuntocoma_KeyPress

            ltipo.Top = itipo.Top
            ' Each label sits flush to the left of its box, at the same height.
            ltipo.Left = itipo.Left - ltipo.Width


            id = id + 1
        Next

    End Sub

    ''' <summary>
    ''' Adds count times face value for every denomination box, stopping at the first missing index.
    ''' Empty boxes count as 0. For example, 3 in the 0,50 box and 2 in the 20,00 box give 1.5 + 40
    ''' = 41.5, shown as 41,50 when `NumDecimales` is 2.
    ''' </summary>
    Private Sub TotalizarEstado(sender As Object, e As EventArgs)

        Dim total As Double = 0
        Dim id As Integer = 0
        While Me.Controls.Find("TTipo_Aux" & id, True).Count > 0
            Dim txtAux As TextBox = CType(Me.Controls.Find("TTipo_Aux" & id, True)(0), TextBox)

            Dim ParciaL As Double = 0
            If txtAux.Text.Length > 0 Then
                ' Each count goes through `CInt`, so it is treated as a whole number of coins or
                ' notes.
                Dim valor As Integer = CInt(txtAux.Text)
                ParciaL = valor * txtAux.Tag


            End If
            total = total + ParciaL
            id = id + 1
        End While
        ' Writing `txt_total` raises its TextChanged handler, which copies the total into the
        ' recount and recomputes the combined figure.
        txt_total.Text = FormatNumber(total, NumDecimales, , , )

    End Sub

    ''' <summary>
    ''' Focus highlighting shared by the denomination boxes and the coin-list boxes.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = cl.ObtenerColor_Foco
        sender.Tag()

    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        sender.BackColor = cl.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Builds `numero` label and box pairs in `Panel2`, named val_Aux and LVal_Aux and labelled V1,
    ''' V2 and so on. Boxes 0 to 9 form the first column 10 pixels apart, and box 10 starts a second
    ''' column. For example, 12 gives V1 to V10 and then V11 and V12. A value of 0 builds nothing.
    ''' </summary>
    Private Sub MontoPlantilla(ByVal numero As Integer)

        Dim id As Integer = 0

        For id = 0 To numero - 1
            Dim lvalor As New Label
            lvalor.Name = "LVal_Aux" & id
            lvalor.Text = "V" & id + 1
            lvalor.Font = lbl_valorAux.Font
            lvalor.AutoSize = False
            lvalor.Size = lbl_valorAux.Size
            lvalor.TextAlign = lbl_valorAux.TextAlign
            lvalor.ForeColor = cl.Obtenercolorletra
            Panel2.Controls.Add(lvalor)

            Dim ival As New TextBox
            ival.Name = "val_Aux" & id
            ival.Text = ""
            ival.Font = txtValorAux.Font
            Panel2.Controls.Add(ival)

            ival.Location = txtValorAux.Location

            If id > 0 And id <> 10 Then
                Dim itip As TextBox = CType(Controls.Find("val_Aux" & id - 1, True)(0), TextBox)
                ival.Top = itip.Top + itip.Height + 10
                ival.Left = itip.Left
            ElseIf id = 10 Then
                ival.Top = txtValorAux.Top
                ival.Left = txtValorAux.Left + txtValorAux.Width + lbl_valorAux.Width + 20
            End If
            AddHandler ival.GotFocus, AddressOf TextBox_GotFocus
            AddHandler ival.LostFocus, AddressOf TextBox_LostFocus
            AddHandler ival.KeyPress, AddressOf completarpuntocoma_KeyPress
            lvalor.Top = ival.Top
            lvalor.Left = ival.Left - lvalor.Width

        Next
    End Sub

    ''' <summary>
    ''' Removes every existing coin-list pair, then builds as many as the new number says. Emptying
    ''' the field leaves none.
    ''' </summary>
    Private Sub txtNumMonedas_TextChanged(sender As Object, e As EventArgs) Handles txtNumMonedas.TextChanged

        Dim id As Integer = 0
        While Me.Controls.Find("val_Aux" & id, True).Count > 0
            Panel2.Controls.Remove(Me.Controls.Find("val_Aux" & id, True)(0))
            Panel2.Controls.Remove(Me.Controls.Find("LVal_Aux" & id, True)(0))
            id = id + 1
        End While


        If txtNumMonedas.Text.Length > 0 Then
            MontoPlantilla(CInt(txtNumMonedas.Text))
        End If

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Panel1.Visible = False
        Panel2.Visible = True
    End Sub

    ''' <summary>
    ''' Swaps the typed character for the one `Comprobaciones.textoNumerico` returns, given the box
    ''' and the allowed decimals.
    ''' </summary>
    Private Sub completarpuntocoma_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim cm As New Comprobaciones
        e.KeyChar = cm.textoNumerico(e.KeyChar, sender, NumDecimales)
    End Sub

    ''' <summary>
    ''' Replaces the whole monedasentrada list with the entered values in box order. If any box is
    ''' empty, a message is shown and the table is emptied again, so no partial list is kept.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Me._ConexionBD.GrabacionBD("DELETE FROM monedasentrada")
        Dim id As Integer = 0
        While Me.Controls.Find("val_Aux" & id, True).Count > 0
            If Me.Controls.Find("val_Aux" & id, True)(0).Text.Length > 0 Then
                Dim valorMoneda As Double = 0
                ' Parses with the current culture. Text that fails to parse is saved as 0.
                Double.TryParse(Me.Controls.Find("val_Aux" & id, True)(0).Text, valorMoneda)
                ' The value is written with the invariant culture so that the SQL literal always
                ' uses a dot as the decimal separator.
                Me._ConexionBD.GrabacionBD("INSERT INTO monedasentrada (valor) VALUES (" & valorMoneda.ToString(Globalization.CultureInfo.InvariantCulture) & ")")
                id = id + 1
            Else
                MsgBox("FALTAN VALORES")
                Dim gr As Integer = Me._ConexionBD.GrabacionBD("DELETE FROM monedasentrada")
                Exit Sub
            End If

        End While

        ' Rebuilds the denomination boxes, which clears the entered counts, and goes back to the
        ' count panel.
        MontoDinero()
        Panel2.Visible = False
        Panel1.Visible = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Emptying the count fires `txtNumMonedas_TextChanged`, which removes the coin-list boxes
        ' before the panels swap back.
        txtNumMonedas.Text = ""
        Panel2.Visible = False
        Panel1.Visible = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'Boton de limpiar
        Dim gr As Integer = Me._ConexionBD.GrabacionBD("DELETE FROM monedasentrada")
        MontoDinero()
    End Sub

    ''' <summary>
    ''' Shows the formatted opening amount of the till's cajadiaria row whose fecha matches today's
    ''' date as formatted in the query, or "-" when there is no such row.
    ''' </summary>
    Public Sub CargarCajaInicial()
        Dim sql As String = "select * from cajadiaria where fecha=#" & Format(Date.Now, FormatoHora_Minuto) & "# and idverifactu='" & EscaparSQL(numcaja) & "'"

        Dim dr As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ct_inicial.Text = FormatNumber(dr("Apertura"), NumDecimales, , , )
        Else
            ct_inicial.Text = "-"
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Today is decided by the database's own `Date()` function. With no row, the opening cash is
    ''' 0. The value is kept in `CierreTotal` for the listing and shown in `ct_inicial` without
    ''' formatting.
    ''' </summary>
    Public Sub cargardatosconteo()
        Dim sql As String

        Dim inicial As Double = 0

        sql = "select * from cajadiaria where verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha=Date()"

        Dim dr As DataTableReader
        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)

        If dr.Read Then

            inicial = dr("apertura")
        End If
        dr.Close()

        CierreTotal = inicial


        'Rellenamos los datos del cierre
        ct_inicial.Text = CierreTotal
    End Sub


    ''' <summary>
    ''' Card takings of this till over the last seven days, counted back from now. FACTURA_VF (by
    ''' FECHA_FACTURA), facturacion, COMPROBAR, comp_restau and TICKET_VF are added and VALE_VF is
    ''' subtracted. A null or non-positive sum is skipped.
    ''' </summary>
    Public Sub CargarTotalTarjetas()
        Dim total As Double = 0

        Dim sql As String = "select sum(FACTURA_VF.TOTALFACTURA) " _
            & "from FACTURA_VF where FACTURA_VF.formadepago='TARJETA' and FACTURA_VF.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and FACTURA_VF.FECHA_FACTURA>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        Dim dr As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    ' FormatNumber rounds each part to NumDecimales decimals before it is added.
                    ' With 0 decimals, 2.6 and 2.6 add as 3 + 3 = 6 rather than 5.2.
                    total = FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        sql = "select sum(facturacion.totalfactura) " _
            & "from facturacion where facturacion.formadepago='TARJETA' and facturacion.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and facturacion.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If

        sql = "select sum(VALE_VF.importetotal) " _
            & "from VALE_VF where VALE_VF.formadepago='TARJETA' and VALE_VF.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and VALE_VF.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "


        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    ' Vouchers paid by card reduce the total. For example, FACTURA_VF 120,
                    ' facturacion 30, VALE_VF 15 and nothing else give 135.
                    total = total - FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If



        sql = "SELECT sum(COMPROBAR.TOTALFACTURA) " _
                    & "FROM COMPROBAR where COMPROBAR.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and COMPROBAR.formadepago='TARJETA' and COMPROBAR.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        sql = "SELECT sum(comp_restau.TOTALFACTURA) " _
           & "FROM comp_restau where comp_restau.formadepago='TARJETA' and comp_restau.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and comp_restau.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        sql = "SELECT sum(TICKET_VF.TOTALTICKET) " _
           & "FROM TICKET_VF where TICKET_VF.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and TICKET_VF.formadepago='TARJETA' and TICKET_VF.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        ' `ct_tarjeta` is read by `txt_total_TextChanged` when it computes the combined figure.
        ct_tarjeta.Text = FormatNumber(total, NumDecimales, , , )

    End Sub

    ''' <summary>
    ''' Total billing of this till over the same seven-day window for every payment method. It
    ''' covers FACTURA_VF, COMPROBAR and comp_restau minus VALE_VF, and leaves out facturacion and
    ''' TICKET_VF. Null or non-positive sums are skipped, and each part is rounded as in
    ''' `CargarTotalTarjetas`.
    ''' </summary>
    Public Sub CargarFacturacionTotal()
        Dim total As Double = 0

        Dim sql As String = "select sum(FACTURA_VF.TOTALFACTURA) " _
            & "from FACTURA_VF where FACTURA_VF.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and FACTURA_VF.FECHA_FACTURA>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        Dim dr As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        sql = "select sum(VALE_VF.importetotal) " _
            & "from VALE_VF where VALE_VF.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and VALE_VF.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "


        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total - FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If



        sql = "SELECT sum(COMPROBAR.TOTALFACTURA) " _
                    & "FROM COMPROBAR where COMPROBAR.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and COMPROBAR.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        sql = "SELECT sum(comp_restau.TOTALFACTURA) " _
           & "FROM comp_restau where comp_restau.verifactu_Emisor='" & EscaparSQL(numcaja) & "' and comp_restau.fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# "

        dr = _ConexionBD.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr(0)) = False Then
                If dr(0) > 0 Then
                    total = total + FormatNumber(dr(0), NumDecimales, , , )
                End If
            End If
        End If


        txtFactTotal.Text = FormatNumber(total, NumDecimales, , , )

    End Sub

    ''' <summary>
    ''' Cancelling either dialog stops the closing before anything is written. Once both are
    ''' confirmed, the CAJA row and document stamping come first, so the listing receives the new
    ''' closing code.
    ''' </summary>
    Private Sub cmdCerrarCaja_Click(sender As Object, e As EventArgs) Handles cmdCerrarCaja.Click
        'Funciona cuando pulsamos el botón de cerrar caja, debe hacer un conteo de caja y cambiar el estadocaja para que deje de ser "abierta"

        Dim FrmSelempleado = New frmSelEmpleado(conn, DiscoGlobal, ProcGlobal, _redimensionar, idiomaGlobal)
        If FrmSelempleado.ShowDialog = Windows.Forms.DialogResult.OK Then

            Dim emplSel As Long = FrmSelempleado.codEmpleadoSel

            'pedir la caja inicial
            Dim frmcaja = New frmCajaInicial(conn, DiscoGlobal, ProcGlobal, _redimensionar, idiomaGlobal, NumDecimales)
            If frmcaja.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim importeInicial As Double = frmcaja.cajaInicial

                Dim codCaja As Long = -1

                'comprobar si la tabla caja está vacía y dar el alta del cierre de caja en tabla caja.
                codCaja = controlCierre(emplSel, importeInicial)

                'listado del cierre de caja
                CierredeCaja(codCaja)

                'ENVIAMOS AL VERIFACTU EL RESUMEN
                Dim bdConn As New FacturacionElectronicaPV.ConexionNet(_ConexionBD._conexion)
                ' The summary event is sent only when electronic invoicing is enabled and not in
                ' online mode.
                If FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(bdConn) Then
                    If FacturacionElectronicaPV.FuncionesComunes.VeriFactuModoOnline(bdConn) = False Then
                        'Solo generamos el evento si tenemos VERI-FACTU que envía normal y además hay alguna factura
                        'generada en el año, porque sino da error
                        If FacturacionElectronicaPV.FuncionesComunes.ExisteAlgunaFacturaEnviadaEsteAnio(bdConn) Then
                            Dim servEvento As ServicioEventosVF = New FacturacionElectronicaPV.ServicioEventosVF(bdConn, NombreBaseDatos, numcaja)
                            ' The event text is "Inicio Jornada" followed by today's date as
                            ' dd/MM/yyyy.
                            Dim resultadoGen = servEvento.Evento_Resumen("Inicio Jornada" + Now.ToString("dd/MM/yyyy"), Now, 1, 0, 0D, 0D, 0)

                        End If
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the listing over the button frame in screen coordinates. The report covers today, or
    ''' from the same time yesterday when the till's hours cross midnight. `numcaja` must be numeric
    ''' text for `CInt`.
    ''' </summary>
    Private Sub CierredeCaja(ByVal codigoCaja As Long)
        'sacamos el listado del cierre de caja
        Dim posicion As New Point(Me.Left + fr_botones.Left + 3, Me.Top + fr_cabecera.Top + fr_botones.Top + 23)
        Dim tamaño As Size = fr_botones.Size
        Dim listado As New Listados_Caja_Ventas.Listados_Caja(conn, connInformes, posicion, tamaño, cl, _redimensionar, idiomaGlobal, NombreBaseDatos, DeclararTotal)
        Dim fechaInicio As DateTime = DateTime.Now
        If EsHorarioCierreDiaSiguiente(_ConexionBD, DiscoGlobal & ProcGlobal) Then
            fechaInicio = DateTime.Now.AddDays(-1)
        End If
        listado.CrearListadoCajaDiariaGeneralFormatoTicket(fechaInicio, DateTime.Now, False, CadenaMigracion, codigoCaja, CInt(numcaja), chkTotalizado.Checked, CierreTotal, SinConteoCIerreCiego)
    End Sub

    ''' <summary>
    ''' Opening and closing default to hours 8 and 21. A horario_caja row for the identifier
    ''' overrides either one that is not null, and only the hour part is compared. For example,
    ''' opening 18:00 and closing 02:00 give 18 &lt; 2 as false, so the result is True. Equal hours,
    ''' such as 09:00 and 09:30, also give True.
    ''' </summary>
    Public Function EsHorarioCierreDiaSiguiente(ByVal bd As ConexionBD, ByVal identificador As String) As Boolean
        Dim resultado As Boolean = False
        Dim sql As String
        Dim horaInicio As Integer = 8
        Dim horaFin As Integer = 21

        sql = "select * from horario_caja where aplicacion='" & EscaparSQL(identificador) & "'"
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            If IsDBNull(dr("horaapertura")) = False Then
                horaInicio = CDate(dr("horaapertura")).Hour
            End If
            If IsDBNull(dr("horacierre")) = False Then
                horaFin = CDate(dr("horacierre")).Hour
            End If
        End If
        dr.Close()

        'Si la hora de apertura no es anterior a la de cierre, el horario pasa de un día a otro
        If Not (horaInicio < horaFin) Then
            resultado = True
        End If
        Return resultado
    End Function

    ''' <summary>
    ''' Updates today's cajadiaria row for this till with time, employee and opening amount, or
    ''' inserts a new row with date and till if there is none. The date goes into the filter through
    ''' `CStr`, so it follows the current culture.
    ''' </summary>
    Public Sub GuardarCajaInicial(ByVal codigoEmp As Long, ByVal importe As Double)
        Dim dr As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader("select * from cajadiaria where fecha=#" & CStr(Date.Now.Date) & "# and verifactu_Emisor='" & EscaparSQL(numcaja) & "'")
        If dr.Read Then
            ' The local insert and update helpers take fields as "name=value;" pairs.
            Dim campos As String = "hora=" & Date.Now.ToShortTimeString & ";"
            campos = campos & "empleado=" & CStr(codigoEmp) & ";"
            campos = campos & "apertura=" & CStr(importe) & ";"
            _ConexionBD.Update_BD_Local("cajadiaria", campos, CadenaMigracion, DeclararTotal, "fecha=#" & CStr(Date.Now.Date) & "# and verifactu_Emisor='" & EscaparSQL(numcaja) & "'", False, "", "", "", -1)
        Else
            Dim campos As String = "fecha=" & CStr(Date.Now.Date) & ";"
            campos = campos & "hora=" & Date.Now.ToShortTimeString & ";"
            campos = campos & "empleado=" & CStr(codigoEmp) & ";"
            campos = campos & "apertura=" & CStr(importe) & ";"
            campos = campos & "verifactu_Emisor=" & numcaja & ";"
            _ConexionBD.Insert_BD_Local("cajadiaria", campos, CadenaMigracion, DeclararTotal, "")
        End If
    End Sub

    ''' <summary>
    ''' The recount mirrors the denomination total, and the combined figure is card takings plus
    ''' counted cash. For example, 135 plus 41,50 shows 176,50. `CDbl` reads back text produced by
    ''' `FormatNumber` in the same culture.
    ''' </summary>
    Private Sub txt_total_TextChanged(sender As Object, e As EventArgs) Handles txt_total.TextChanged
        ct_recuento.Text = txt_total.Text
        Dim t_tar As Double = 0
        Dim t_rec As Double = 0
        If Len(ct_tarjeta.Text) > 0 Then
            t_tar = CDbl(ct_tarjeta.Text)
        End If
        If Len(ct_recuento.Text) > 0 Then
            t_rec = CDbl(ct_recuento.Text)
        End If

        txtInicialEfectivo.Text = FormatNumber(t_tar + t_rec, NumDecimales, , , )
    End Sub


    ''' <summary>
    ''' Only the first configuracione row is read. A null or empty cajareal leaves migration off.
    ''' "SI" and "NO" both switch `DeclararTotal` on and take `CadenaMigracion` from that row's
    ''' `verifactu_Emisor`. Any other value leaves the cleared defaults.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        CadenaMigracion = ""
        DeclararTotal = False
        Dim drVari As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader("SELECT * from configuracione")
        If drVari.Read Then
            If IsDBNull(drVari("cajareal")) Then
                DeclararTotal = False
                CadenaMigracion = ""
            Else
                If drVari("cajareal") = "" Then
                    DeclararTotal = False
                    CadenaMigracion = ""
                End If
                If drVari("cajareal") = "SI" Then
                    DeclararTotal = True
                    CadenaMigracion = drVari("verifactu_Emisor")
                End If
                If drVari("cajareal") = "NO" Then
                    DeclararTotal = True
                    CadenaMigracion = drVari("verifactu_Emisor")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Devuelve el valor de la siguiente línea de la tabla de cajas diario que se quiere insertar ó 1 en el caso de que esté vacía
    ''' </summary>
    Private Function controlCierre(ByVal numero As Long, ByVal importe As Double) As Long
        ' With no CAJA rows, MAX returns null and the code becomes 1. Otherwise it is one more
        ' than the highest code, so 41 becomes 42.
        Dim codigoEntrada As Long = 0

        'MODIFICADO PARA ASIGNAR CODIGOS CON VALORES SUPERIORES AL DE LA TABLA
        Dim consulta1 As DataTableReader = _ConexionBD.ConsultaBD_DataTableReader("select max(codcaja) from CAJA")

        If consulta1.Read Then
            If IsDBNull(consulta1(0)) Then
                codigoEntrada = 1
            Else
                codigoEntrada = consulta1(0) + 1


            End If

        End If

        Dim sql As String = ""
        sql = sql & "codcaja=" & CStr(codigoEntrada) & ";"
        sql = sql & "fecha=" & Date.Now.ToShortDateString & ";"
        sql = sql & "hora=" & Date.Now.ToShortTimeString & ";"
        ' The recount is saved as the text shown in `txt_total`, or 0 when that box is empty.
        sql = sql & "recuento=" & IIf(txt_total.Text.Length <= 0, 0, txt_total.Text) & ";"
        sql = sql & "empleado=" & CStr(numero) & ";"
        sql = sql & "verifactu_Emisor=" & numcaja & ";"
        sql = sql & "importe=" & CStr(importe) & ";"
        ' The CAJA row is inserted before the documents are stamped, so every idcaja written below
        ' points to an existing closing.
        _ConexionBD.Insert_BD_Local("CAJA", sql, CadenaMigracion, DeclararTotal, "")

        Dim campos As String = "idcaja=" & CStr(codigoEntrada) & ";"
        ' Every document of this till from the last seven days, counted back from now, that no
        ' earlier closing has taken is stamped with the new closing code. This is the same window
        ' used by CargarTotalTarjetas and CargarFacturacionTotal; FACTURA_VF is filtered on
        ' FECHA_FACTURA, the others on fecha.
        Dim condicion As String = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        ' The stamping updates pass an empty migration string and False rather than the till's
        ' migration settings.
        _ConexionBD.Update_BD_Local("facturacion", campos, "", False, condicion, False, "", "", "", -1)
        campos = "idcaja=" & CStr(codigoEntrada) & ";"
        condicion = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        _ConexionBD.Update_BD_Local("VALE_VF", campos, "", False, condicion, False, "", "", "", -1)
        campos = "idcaja=" & CStr(codigoEntrada) & ";"
        condicion = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        _ConexionBD.Update_BD_Local("COMPROBAR", campos, "", False, condicion, False, "", "", "", -1)
        campos = "idcaja=" & CStr(codigoEntrada) & ";"
        condicion = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        _ConexionBD.Update_BD_Local("comp_restau", campos, "", False, condicion, False, "", "", "", -1)
        campos = "idcaja=" & CStr(codigoEntrada) & ";"
        condicion = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and FECHA_FACTURA>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        _ConexionBD.Update_BD_Local("FACTURA_VF", campos, "", False, condicion, False, "", "", "", -1)
        campos = "idcaja=" & CStr(codigoEntrada) & ";"
        condicion = "verifactu_Emisor='" & EscaparSQL(numcaja) & "' and fecha>=#" & Format(Date.Now.AddDays(-7), FormatoHora_Minuto) & "# and (idcaja is null or idcaja=0)"
        _ConexionBD.Update_BD_Local("TICKET_VF", campos, "", False, condicion, False, "", "", "", -1)

        Return codigoEntrada
    End Function

    Private Sub frmPrincipal_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focus starts on the first denomination box. `MontoDinero` always creates it because the
        ' denomination list is never empty.
        Dim conteotem As TextBox = CType(Me.Controls.Find("TTipo_Aux0", True)(0), TextBox)
        conteotem.Focus()
    End Sub

    Private Sub txtNumMonedas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumMonedas.KeyPress
        Dim cm As New Comprobaciones
        ' The number of coin-list boxes accepts only what `textoSoloNumeros` lets through.
        e.KeyChar = cm.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click

        ' Clicking the title image reveals the assembly name.
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

    ''' <summary>
    ''' Builds the controls, colours them and scales the form using the size fields given to
    ''' `ObtenerDimensiones`. The size it ends at becomes the baseline that the resize handlers
    ''' scale from.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        cl.ColorearFormulario(Me)
        _redimensionar.ObtenerDimensiones(AnchoFormulario, AltoFormulario)
        _redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, AnchoFormulario, AltoFormulario, True)
        AnchoFormulario = Me.Width
        AltoFormulario = Me.Height
        Traducir()
        ColorLetraFormularios = cl.Obtenercolorletra
        ColorFormularios = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub Traducir()
        ' The Spanish designer texts are kept as they are. Any other language is translated from
        ' the database.
        If idiomaGlobal <> "ES" Then
            TraduccionIdioma = New Utilidades.Idiomas
            TraduccionIdioma.TraducirFormulario(conn, Me)
        End If
    End Sub

    Public Sub AbroConexionInformes()
        Dim cad As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath _
            & "\Datos\utilidades.mdb;Jet OLEDB:Engine Type=5"
        connInformes = New OleDbConnection(cad)
        connInformes.Open()
    End Sub

    Private Sub frmPrincipal_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If connInformes IsNot Nothing Then
            connInformes.Close()
        End If
    End Sub

    Public Function obtenerNombreBD() As String
        Dim nombreBD As String = ""
        ' The database name is the data source file name before its first dot, upper-cased, so a
        ' data source of Tienda.mdb gives TIENDA. Historic connections use `conn.Database`
        ' instead.
        nombreBD = Split(Path.GetFileName(conn.DataSource), ".")(0)
        If LCase(_ConexionBD._conexion.ConnectionString).Contains("facturacioncuenta") Or LCase(_ConexionBD._conexion.ConnectionString).Contains("facturacioncopia") Then
            nombreBD = conn.Database
        End If
        Return UCase(nombreBD)
    End Function

    ''' <summary>
    ''' Both outputs are empty unless a disco row has facturacion = -1, Jet's True. The local
    ''' connection hides the field of the same name and is closed in `Finally` even if the query
    ''' fails.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim cad As String
        Dim sql As String
        cad = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath _
       & "\Datos\utilidades.mdb;Jet OLEDB:Engine Type=5"
        Dim conn As OleDbConnection
        conn = New OleDb.OleDbConnection(cad)
        conn.Open()
        Try
            Dim _ConexionBD As New ConexionBD(conn)
            sql = "select * from disco where facturacion=-1"
            Dim dr As OleDbDataReader = _ConexionBD.ConsultaBD(sql)
            If dr.Read Then
                disco = dr("discodatos")
                procesador = dr("procesador")
            End If
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub frmPrincipal_ResizeBegin(sender As Object, e As EventArgs) Handles MyBase.ResizeBegin
        AnchoFormulario = Me.Width
        AltoFormulario = Me.Height
    End Sub

    ''' <summary>
    ''' Puts the form back to its old size so `CambiarTamaño` can scale the form and its controls
    ''' from the old size to the new one. The result becomes the new baseline.
    ''' </summary>
    Private Sub frmPrincipal_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Dim anchoNuevo As Double = Me.Width
        Dim altoNuevo As Double = Me.Height
        Me.Width = CInt(AnchoFormulario)
        Me.Height = CInt(AltoFormulario)
        _redimensionar.CambiarTamaño(Me, AnchoFormulario, AltoFormulario, anchoNuevo, altoNuevo, True)
        AnchoFormulario = Me.Width
        AltoFormulario = Me.Height
    End Sub

    Private Sub frmPrincipal_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Maximising or restoring raises no ResizeBegin or ResizeEnd, so the same scaling is done here.
        Dim estadoPrevio As FormWindowState = EstadoAnterior
        EstadoAnterior = WindowState
        ' Only maximising, or restoring from maximised, triggers scaling. Minimising and ordinary
        ' restores are ignored here.
        If WindowState = FormWindowState.Maximized OrElse (WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then
            Dim anchoNuevo As Double = Me.Width
            Dim altoNuevo As Double = Me.Height
            Me.Width = CInt(AnchoFormulario)
            Me.Height = CInt(AltoFormulario)
            _redimensionar.CambiarTamaño(Me, AnchoFormulario, AltoFormulario, anchoNuevo, altoNuevo, True)
            AnchoFormulario = Me.Width
            AltoFormulario = Me.Height
        End If
    End Sub

    'Duplica las comillas simples de un valor que va dentro de una cadena SQL
    Private Function EscaparSQL(ByVal valor As String) As String
        ' Doubling each quote keeps a value inside its SQL literal, so it's becomes it''s.
        Return Replace(valor, "'", "''")
    End Function
End Class
