' Builds plain-text cash-register tickets (a detailed or blind daily/closing ticket, a totals-only
' sales ticket and a per-employee ticket) from invoice, receipt, credit-note, expense and
' withdrawal tables, and shows them for printing. Each public entry point makes a fresh
' Listados_Caja, copies the report parameters into it, runs a private worker on a background
' thread while pumping a wait form, and then reads that instance's ListadoTextoPlano. The Obtener
' helpers return printable lines and also add into per-instance accumulators (totalDia, fPago, the
' correction totals, fEmpleados, dicDispositivos). Workers must therefore call them before
' printing the sections that read those totals.
Imports System.Globalization
Imports UtilidadesNet
Imports System.Net.Mail
Imports System.Threading
Imports System.Data.OleDb
Imports ServicioCorreos

''' <summary>
''' An instance serves one report only. Its accumulators start empty and are never reset, and the
''' two daily workers narrow numCaracteresImp each time they run, so a second run on the same
''' instance would double-count and shrink the layout.
''' </summary>
Public Class Listados_Caja
    ''' <summary>
    ''' Company name, address and tax id printed at the head of tickets. The constructor fills them
    ''' from the first opciones row, using "-" for a null column; they stay empty when opciones has
    ''' no row.
    ''' </summary>
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim Emp_Cif As String = ""
    ''' <summary>
    ''' Kept so entry points can build the worker instance on the same connections. conexion is also
    ''' the connection that ConsultaConFiltro uses for parameterised queries.
    ''' </summary>
    Dim conexionInformes As OleDbConnection
    Dim bd As ConexionNet
    Dim bdInformes As ConexionNet
    ''' <summary>
    ''' Program type passed in; ObtenerNombreBDAnterior maps it to the file name of the older
    ''' database read for early date ranges.
    ''' </summary>
    Dim tipo_Programa As String
    Dim migracion As Boolean
    Dim conexion As OleDbConnection
    ''' <summary>
    ''' Wait-form geometry and styling, only handed on to frmEspera and to the worker instance. The
    ''' constructor sets position and size to zero instead of keeping the arguments.
    ''' </summary>
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As ColorearNet
    Dim tamEspera As RedimensionarNet
    Dim idiomaTrad As String
    ''' <summary>
    ''' Report range. The entry points assign it on the worker instance, not on the one the caller
    ''' holds, and the helpers write it into #…# SQL literals using formatoFecha.
    ''' </summary>
    Dim Desde As DateTime
    Dim Hasta As DateTime
    Dim List_Completo As Boolean
    ''' <summary>
    ''' Shop filter. An empty string adds no condition; otherwise a helper adds a LIKE with a bound
    ''' parameter, usually prefixed with % so the tienda value only has to end with tiendaSel.
    ''' </summary>
    Dim tiendaSel As String
    ''' <summary>
    ''' When True, ObtenerVentas and ObtenerVentasCierreCiego replace their per-document lines with
    ''' a single total line.
    ''' </summary>
    Dim Resumido As Boolean

    Dim formato_tipo As String
    ''' <summary>
    ''' This machine's terminal, looked up in Opciones_Terminal by the identifier from
    ''' ObtenerDisco_Procesador. It selects the ticket printer and filters ObtenerCajaInicial. When
    ''' no row matches it stays Nothing, and VB string concatenation then treats it as empty.
    ''' </summary>
    Dim Terminal As String
    ''' <summary>
    ''' Closing number. -1 means the report covers Desde to Hasta; any value above -1 switches most
    ''' sales queries to rows of that closing on TerminalListado. ObtenerGastos and the header line
    ''' test &gt; 0 instead, so closing 0 is a closing for sales but not for expenses or the header.
    ''' </summary>
    Dim numCierre As Long = -1
    ''' <summary>
    ''' Opening cash and the amount left in the till, both supplied by the caller. They are printed
    ''' as C.Inicial and Dejo en caja.
    ''' </summary>
    Dim importeCierreAnteriror As Double = 0
    Dim importeDejaEnCaja As Double = 0
    ''' <summary>
    ''' Terminal to list, or -1 for all. It is written between quotes into the SQL, so the terminal
    ''' column is compared as text.
    ''' </summary>
    Dim TerminalListado As Integer = -1
    ''' <summary>
    ''' Printer names and cut sequence for the ticket preview. The ticket printer is the one linked
    ''' to Terminal in print zone 2.
    ''' </summary>
    Dim impTicket As String = ""
    Dim impListados As String = ""
    ''' <summary>
    ''' Ticket width in characters. The two daily workers subtract 2 before laying out and use 29;
    ''' the totals-only and employee workers keep 31.
    ''' </summary>
    Dim numCaracteresImp As Integer = 31
    Dim secuenciacorte As String = ""
    Dim puerto As String = ""
    ''' <summary>
    ''' Decimals used by FormatNumber when rounding and printing amounts: 2 unless opciones sets
    ''' Numdecimales.
    ''' </summary>
    Dim numdecimales As Integer = 2
    ''' <summary>
    ''' Whole report text written by a worker. The entry point reads it from the worker instance
    ''' after the thread has ended and uses it for the e-mail and the preview.
    ''' </summary>
    Dim ListadoTextoPlano As String = ""
    ''' <summary>
    ''' Worker instance and its thread. Every public entry point creates both anew, so each report
    ''' starts with empty accumulators.
    ''' </summary>
    Dim mCargarDatos As Listados_Caja
    Dim mThreadCarga As Threading.Thread
    ''' <summary>
    ''' Format of dates inside #…# SQL literals. It is MM/dd/yyyy by default and yyyyMMdd when the
    ''' constructor detects a server-style connection string.
    ''' </summary>
    Dim formatoFecha As String = "MM/dd/yyyy"
    Dim bdAzure As Boolean = False
    ''' <summary>
    ''' Address read from configuracioncorreo. The closing ticket is mailed only when enviarCierre
    ''' is set and this address is longer than one character.
    ''' </summary>
    Dim correo As String = ""
    ''' <summary>
    ''' True when relaciones_fijas has an EnviarCierre row; the row's value columns are not
    ''' examined.
    ''' </summary>
    Dim enviarCierre As Boolean = False
    ''' <summary>
    ''' True when the first ConfiguracionRegional row is named Chile or Peru. It labels receipt
    ''' lines "B - Venta" instead of "T - Venta" and makes the old-database reads include receipts.
    ''' </summary>
    Dim ChilePeru As Boolean = False
    ''' <summary>
    ''' Parsed from the FechaMigracion row. When HaMigrado is True and Desde is on or before three
    ''' months before this date, the sales and expense helpers also read the older database file.
    ''' </summary>
    Dim fechaMigracion As Date
    Dim HaMigrado As Boolean = False
    Dim CierreCiego As Boolean = False
    Dim CierreCiegoParcial As Boolean = False

    ''' <summary>
    ''' Maps payment-form name to amount. The sales, correction and debt helpers fill it in the
    ''' order forms first appear, which is also the print order. Card-coded sales write "Tarjeta"
    ''' and "Contado" directly, and "Contado" is read again for the cash difference.
    ''' </summary>
    Dim fPago As New Dictionary(Of String, Double)

    ''' <summary>
    ''' Sum of sales for the report. The sales helpers add to it, except ObtenerVentasResumido,
    ''' which overwrites it. Workers read it for the income total, so it is only meaningful after
    ''' those helpers have run.
    ''' </summary>
    Dim totalDia As Double = 0
    ''' <summary>
    ''' Credit-note amounts split by sign in ObtenerDevoluciones. Negatives add their magnitude to
    ''' totalDevoluciones and positives add to modificacionesPositivas; the corrections total is
    ''' positives minus devoluciones.
    ''' </summary>
    Dim totalDevoluciones As Double = 0
    Dim modificacionesPositivas As Double = 0

    ''' <summary>
    ''' Sales per waiter name for the employee ticket.
    ''' </summary>
    Dim fEmpleados As New Dictionary(Of String, Double)
    ''' <summary>
    ''' Maps device label to sales amount for the devices section.
    ''' </summary>
    Dim dicDispositivos As New Dictionary(Of String, Double)


    ''' <summary>
    ''' Runs the setup queries on the given connection. Each lookup keeps its default when its table
    ''' has no row, but a FechaMigracion value that is not day/month/year makes ParseExact throw out
    ''' of the constructor.
    ''' </summary>
    Public Sub New(_conexion As OleDbConnection, _conexionInformes As OleDbConnection, _posicionEspera As Point, _tamañoEspera As Size, _colorEspera As ColorearNet, _tamEspera As RedimensionarNet, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean)
        ' Cargamos los datos de la empresa para imprimir en el ticket
        bd = New ConexionNet(_conexion)
        bdInformes = New ConexionNet(_conexionInformes)
        Me.conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion

        conexion = _conexion
        posicionEspera = New Point(0, 0)
        tamañoEspera = New Size(0, 0)
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad

        ' Only the first opciones row is read; the same reader is then reused for the terminal
        ' lookup.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("Select nombre, direccion,modulofacturas, numdecimales, cif from opciones")
        If dt.Read Then
            Emp_Nombre = IIf(IsDBNull(dt("nombre")), "-", dt("nombre"))
            Emp_Dir = IIf(IsDBNull(dt("direccion")), "-", dt("direccion"))
            Emp_Cif = IIf(IsDBNull(dt("cif")), "-", dt("cif"))
            numdecimales = IIf(IsDBNull(dt("Numdecimales")), 2, dt("Numdecimales"))
        End If
        Dim disco As String = ""
        Dim procesador As String = ""
        ' The machine identifier matched in Opciones_Terminal is the two strings joined, disco
        ' first.
        ObtenerDisco_Procesador(disco, procesador)
        dt = bd.ConsultaBD_DataTableReader("Select terminal from Opciones_Terminal where identificador = '" & disco + procesador & "'")
        If dt.Read Then
            Terminal = dt("terminal")
        End If
        dt.Close()
        ' Ticket printer: the printer assigned to zonaimpresion 2 for this terminal in
        ' impresoraterminal. Only the first matching row is used, and a null column becomes an
        ' empty string.
        Dim cad As String = "Select impresoras.impresora, 
      impresoras.numcaracteres, 
       impresoras.puerto, 
       impresoras.secuencia_corte  
      from impresoras inner join impresoraterminal on impresoras.codigo = impresoraterminal.codigo 
 where impresoraterminal.zonaimpresion = 2 and impresoraterminal.Terminal='" + Terminal + "'"
        dt = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            impTicket = IIf(IsDBNull(dt("impresora")), "", dt("impresora"))
            secuenciacorte = IIf(IsDBNull(dt("secuencia_corte")), "", dt("secuencia_corte"))
            puerto = IIf(IsDBNull(dt("puerto")), "", dt("puerto"))
        End If
        dt.Close()

        ' The listings printer comes from running the printer query again after this text
        ' substitution. impListados stays empty when no row comes back.
        cad = cad.Replace("tipo = 'T'", "tipo = 'L'")
        dt = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            impListados = IIf(IsDBNull(dt("impresora")), "", dt("impresora"))
        End If
        dt.Close()

        cad = "select correo from configuracioncorreo"
        dt = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            correo = IIf(IsDBNull(dt("correo")), "", dt("correo"))
        End If
        dt.Close()
        enviarCierre = False
        dt = bd.ConsultaBD_DataTableReader("Select * from relaciones_fijas where indice = 'EnviarCierre'")
        If dt.Read Then
            enviarCierre = True
        End If
        dt.Close()


        ' Case-insensitive test on the connection string. Containing "tcp:" or "server" is taken
        ' as a server database, which switches the SQL date format.
        If LCase(bd._conexion.ConnectionString).Contains("tcp:") Or LCase(bd._conexion.ConnectionString).Contains("server") Then
            bdAzure = True
            formatoFecha = "yyyyMMdd"
        End If

        ChilePeru = EsChilePeru()

        ' A missing row, or a null or empty datoa, leaves HaMigrado False, so the older database
        ' is never consulted.
        dt = bd.ConsultaBD_DataTableReader("select * from relaciones_fijas where indice ='FechaMigracion'")
        If dt.Read Then
            If Not IsDBNull(dt("datoa")) Then
                If dt("datoa").ToString.Length > 0 Then
                    ' InvariantInfo with the exact pattern requires two-digit day and month and a
                    ' four-digit year, separated by slashes.
                    fechaMigracion = DateTime.ParseExact(dt("datoa"), "dd/MM/yyyy", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                    HaMigrado = True
                End If
            End If
        End If
        dt.Close()
    End Sub
    ''' <summary>
    ''' Any error, such as a missing table, jumps to Fallo and yields False. The name is compared
    ''' upper-cased, so Chile, CHILE and chile all match, and only the first row counts.
    ''' </summary>
    Private Function EsChilePeru() As Boolean
        On Error GoTo Fallo
        EsChilePeru = False
        Dim encontrado As Boolean = False

        Dim cadena As String = "Select bandera,nombre from ConfiguracionRegional"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(cadena)

        If dt.Read Then
            If Not IsDBNull(dt("nombre")) Then
                If UCase(dt("nombre")) = "CHILE" Or UCase(dt("nombre")) = "PERU" Then
                    encontrado = True
                End If
            End If
        End If
        ' Only a row whose non-null name matches sets the result; an empty table leaves False.
        EsChilePeru = encontrado
        On Error GoTo 0
        Exit Function
Fallo:
        Return False
    End Function
    ''' <summary>
    ''' Reads the first row of listadostemporal in Informes.accdb beside the executable, putting
    ''' list2 into disco and list1 into procesador. Both stay empty when the table has no rows. A
    ''' failure to open the file propagates because Open comes before the Try, while the Finally
    ''' closes the connection after any query error.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim cad As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\Informes.accdb"
        Dim cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad)
        cn.Open()
        Try
            Dim bdInformes As ConexionNet = New ConexionNet(cn)
            Dim dt As DataTableReader = bdInformes.ConsultaBD_DataTableReader("select * from listadostemporal")
            If dt.Read Then
                disco = dt("list2")
                procesador = dt("list1")
            End If
        Finally
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Entry point for the daily or closing ticket. The worker instance receives every parameter.
    ''' When bCierreCiego is False the worker that prints amounts as XX.XX runs; when it is True
    ''' (the default) the worker with real amounts runs. The method blocks until the thread ends,
    ''' optionally mails the text, and then shows it modally.
    ''' </summary>
    Public Sub CrearListadoCajaDiariaGeneralFormatoTicket(desde As DateTime, hasta As DateTime, List_Completo As Boolean, tiendaSel As String, Optional numCierre As Long = -1, Optional dCierreAnterior As Double = 0, Optional terminal As Integer = -1, Optional bCierreCiego As Boolean = True, Optional bResumido As Boolean = False, Optional dDejaEnCaja As Double = 0, Optional bCierreCiegoParcial As Boolean = False)
        ' A new instance is built so that fPago, totalDia and the other accumulators start empty.
        ' Its constructor repeats the setup queries on this thread before the worker starts.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.numCierre = numCierre
        mCargarDatos.importeCierreAnteriror = dCierreAnterior
        mCargarDatos.TerminalListado = terminal
        mCargarDatos.CierreCiego = bCierreCiego
        mCargarDatos.Resumido = bResumido
        mCargarDatos.importeDejaEnCaja = dDejaEnCaja
        mCargarDatos.CierreCiegoParcial = bCierreCiegoParcial
        If Not bCierreCiego Then
            mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_ciego)
        Else
            mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_nuevo)
        End If

        ' The worker only builds text and touches no form, which lets it run off the UI thread.
        mThreadCarga.Start()

        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()
        Dim res As Boolean = True
        ' Polls the thread while DoEvents keeps the wait form painted. The form is closed on the
        ' pass that sees the thread finished, and the loop then exits. ListadoTextoPlano is read
        ' only after this point, once the worker has written it.
        Do
            res = mThreadCarga.IsAlive
            Application.DoEvents()
            If res = False Then
                frm.Cerrar()
            End If
        Loop While res = True


        ' enviarCierre and correo come from this instance's constructor, while the mailed text
        ' comes from the worker instance.
        If enviarCierre Then
            If correo.Length > 1 Then
                ' The company name is bolded before spaces become &nbsp;. Doing it the other way
                ' round would stop a name containing spaces from matching. An empty Emp_Nombre is
                ' not bolded, because String.Replace does not accept an empty search value.
                ' The font wrapper is added after the replacements, so its own space
                ' is kept.
                Dim texto As String = mCargarDatos.ListadoTextoPlano.Replace(vbNewLine, "<br>")
                If Emp_Nombre.Length > 0 Then texto = texto.Replace(Emp_Nombre, "<b>" + Emp_Nombre + "</b>")
                Dim html As String = "<p><font face='Consolas'>" + texto.Replace(" ", "&nbsp;") + "</font></p>"
                ' The subject is "Cierre Caja" followed by the current local date and time in
                ' short format.
                Dim envCorreo As New ServicioCorreos.EnviarCorreo(bd, correo, "Cierre Caja " + Date.Now.ToShortDateString + " " + Date.Now.ToShortTimeString, html, correo, Nothing, "", "Puntual")
                ' The preview below opens whatever value this call returns.
                Dim res1 = envCorreo.EnviarSendGrid()
            End If

        End If
        ' The preview receives the text together with the ticket printer name and cut sequence
        ' read by this instance's constructor.
        Dim frmTicketPantalla As New frmTicketPantalla(mCargarDatos.ListadoTextoPlano, impTicket, secuenciacorte)

        frmTicketPantalla.ShowDialog()

    End Sub
    ''' <summary>
    ''' Sends one HTML message over SMTP on port 587 and reports a code instead of throwing: 202
    ''' when Send returns and 400 when it raises any exception.
    ''' </summary>
    Private Function EnviarCorreo(Remitente As String, Destinatario As String, asunto As String, html As String) As Integer
        Dim sentCode As Integer = 202  'Aceptado--> 202
        Dim mail As MailMessage = New MailMessage

        mail.To.Add(New MailAddress(Destinatario))
        mail.From = New MailAddress(Remitente)
        mail.Subject = asunto
        mail.BodyEncoding = System.Text.Encoding.UTF8
        mail.AlternateViews.Add(AlternateView.CreateAlternateViewFromString(html, Nothing, Net.Mime.MediaTypeNames.Text.Html))

        Dim smtp As SmtpClient = New SmtpClient("smtp.sendgrid.net", Convert.ToInt32(587))
        Dim loginInfo As System.Net.NetworkCredential = New System.Net.NetworkCredential("apikey", "SENDGRID_API_KEY")

        smtp.Credentials = loginInfo

        Try
            smtp.Send(mail)
        Catch ex As Exception
            sentCode = 400  'Respuesta Error
        End Try
        Return sentCode
    End Function
    ''' <summary>
    ''' Opening amount for a single-day report. It reads CajaInicialSiguienteDia from the
    ''' cierre_caja row with that date, the closing number, and a terminal ending with this
    ''' machine's Terminal. A multi-day range or no matching row gives 0.
    ''' </summary>
    Private Function ObtenerCajaInicial() As Double
        Dim importe As Double = 0
        Dim cad As String = ""

        ' Compares whole DateTime values, so the two times must match as well as the day.
        If Desde = Hasta Then
            cad = "Select cierre_caja.nom_empleado as nomEmpleado, 
        cierre_caja.CajaInicialSiguienteDia as importe 
  from cierre_caja 
        where cierre_caja.fecha = #" + Format(Desde, formatoFecha) + "#  
  and cierre_caja.Terminal like '%" & Terminal & "' and cierre_caja.NumCierreCaja = " & numCierre
            Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(cad)

            If dt.Read Then
                importe = dt("importe")
            End If
            dt.Close()
        End If
        Return importe
    End Function
    ''' <summary>
    ''' Sum of withdrawals for one day, optionally limited to shops whose name ends with tiendaSel.
    ''' It returns 0 when Desde differs from Hasta or when the sum is null because there are no
    ''' rows.
    ''' </summary>
    Private Function ObtenerRetiradas() As Double
        Dim importe As Double = 0
        Dim cad As String = ""

        If Desde = Hasta Then
            cad = "Select sum(importe) as valor from retiradas where fecha = #" + Format(Desde, formatoFecha) + "#"
            Dim filtro As New List(Of String)
            If tiendaSel <> "" Then
                cad = cad + " and retiradas.tienda like ?"
                filtro.Add("%" & tiendaSel)
            End If
            ' ConsultaConFiltro binds the % pattern in place of the ?.
            Dim dt As DataTableReader = ConsultaConFiltro(bd, conexion, cad, filtro)
            If dt.Read Then
                importe = IIf(IsDBNull(dt("valor")), 0, dt("valor"))
            End If
            dt.Close()
        End If

        Return importe
    End Function
    ''' <summary>
    ''' Total expenses. For an early enough range on a migrated install it first sums
    ''' importe_decimal from the older database over Desde..Hasta, then adds the current database's
    ''' sum. With numCierre above 0, the current part takes expenses with cierre = false on
    ''' TerminalListado and ignores the dates. The result is rounded to numdecimales.
    ''' </summary>
    Private Function ObtenerGastos() As Double
        Dim gastos As Double = 0
        Dim cad As String = ""

        If HaMigrado Then
            'PASO 1 obtenemos la fecha de migracion y la fecha desde "Desde" y se la restamos a "Desde"
            '"Desde" <= fechamigracion - 3 meses
            If Not Desde > fechaMigracion.AddMonths(-3) Then
                Dim nombreM As String = ObtenerNombreBDAnterior()
                ' A missing file, or an unmapped program type whose name is empty, skips the older
                ' database without error.
                If IO.File.Exists(Application.StartupPath + "\fotos\" & nombreM) Then

                    Dim cad1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\fotos\" + nombreM + ";Jet OLEDB:Database Password=DB_PASSWORD;"
                    Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad1)
                    If cn1.State = ConnectionState.Closed Then cn1.Open()
                    Dim bd1 As New ConexionNet(cn1)

                    cad = "Select sum(importe_decimal) as valor from gastos where fecha between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
                    Dim filtroM As New List(Of String)
                    If tiendaSel <> "" Then
                        cad = cad + " and gastos.tienda like ?"
                        ' This value carries no leading %, so the LIKE matches the whole tienda
                        ' text unless tiendaSel itself holds wildcards. The current-database part
                        ' below works the same way.
                        filtroM.Add(tiendaSel)
                    End If
                    Dim dtM As DataTableReader = ConsultaConFiltro(bd1, cn1, cad, filtroM)
                    If dtM.Read Then
                        gastos = IIf(IsDBNull(dtM("valor")), 0, dtM("valor"))
                    End If
                    dtM.Close()
                    cn1.Close()
                End If
            End If
        End If

        cad = "Select sum(importe) as valor from gastos where fecha between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
        ' This > 0 test differs from the > -1 used by the sales helpers, so closing number 0 still
        ' lists expenses by date.
        If numCierre > 0 Then
            cad = "Select sum(importe) as valor from gastos where cierre=false and terminal='" & TerminalListado & "'"
        End If

        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            cad = cad + " and gastos.tienda like ?"
            filtro.Add(tiendaSel)
        End If
        Dim dt As DataTableReader = ConsultaConFiltro(bd, conexion, cad, filtro)
        If dt.Read Then
            gastos = gastos + IIf(IsDBNull(dt("valor")), 0, dt("valor"))
        End If
        dt.Close()
        ' FormatNumber returns text, which is converted back to Double on return, so the value
        ' comes back rounded to numdecimales.
        Return FormatNumber(gastos, numdecimales)
    End Function
    ''' <summary>
    ''' Sum of recargo over non-deleted invoice headers dated in the range, rounded to numdecimales;
    ''' a null sum gives 0.
    ''' </summary>
    Private Function ObtenerRecargo() As Double
        Dim recargo As Double = 0
        Dim cad As String = ""

        cad = "Select sum(recargo) as valor from cabecera_factura where borrar = false  and fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            recargo = IIf(IsDBNull(dt("valor")), 0, dt("valor"))
        End If
        dt.Close()
        Return FormatNumber(recargo, numdecimales)
    End Function
    ''' <summary>
    ''' Same as ObtenerRecargo for the header descuento column; receipts are not included.
    ''' </summary>
    Private Function ObtenerDescuento() As Double
        Dim descuento As Double = 0
        Dim cad As String = ""

        cad = "Select sum(descuento) as valor from cabecera_factura where borrar = false  and fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            descuento = IIf(IsDBNull(dt("valor")), 0, dt("valor"))
        End If
        dt.Close()
        Return FormatNumber(descuento, numdecimales)

    End Function
    ''' <summary>
    ''' Runs cad with positional parameters. OleDb ignores the "?" names, so values bind strictly in
    ''' list order, and each caller must add them in the order its placeholders appear. With no
    ''' values it defers to ConexionNet. Otherwise it fills a DataTable on cn and returns a reader
    ''' over that table, which stays usable after the command is disposed.
    ''' </summary>
    Private Function ConsultaConFiltro(bdCon As ConexionNet, cn As OleDbConnection, cad As String, valores As List(Of String)) As DataTableReader
        If valores.Count = 0 Then Return bdCon.ConsultaBD_DataTableReader(cad)
        Using cmd As New OleDbCommand(cad, cn)
            For Each valor In valores
                cmd.Parameters.AddWithValue("?", valor)
            Next
            Dim tabla As New DataTable
            Using da As New OleDbDataAdapter(cmd)
                da.Fill(tabla)
            End Using
            Return tabla.CreateDataReader()
        End Using
    End Function
    ''' <summary>
    ''' Maps the program type to the older database's file name in the fotos folder. All three S
    ''' types share hosteleria.mdb with TPVHOSTELERIA. Types not listed give an empty name, so the
    ''' callers' File.Exists test fails and they skip that database.
    ''' </summary>
    Private Function ObtenerNombreBDAnterior() As String
        Dim resp As String = ""
        Dim aja As String = ""

        Select Case tipo_Programa
            Case "TPVHOSTELERIA"
                aja = "hosteleria.mdb"
            Case "TPVFASTFOOD"
                aja = "123Fastfood.mdb"
            Case "TPVCOPAS"
                aja = "123copas.mdb"
            Case "SHOSTELERIA"
                aja = "hosteleria.mdb"
            Case "SFASTFOOD"
                aja = "hosteleria.mdb"
            Case "SCOPAS"
                aja = "hosteleria.mdb"
        End Select
        resp = aja
        Return resp
    End Function
    ''' <summary>
    ''' Detailed sales list with one line per invoice and per receipt showing number, type and
    ''' total. Each total is added to totalDia and each paid amount to fPago by payment form.
    ''' Old-database sales come first, then current invoices, then current receipts, each ordered by
    ''' number.
    ''' </summary>
    Private Function ObtenerVentas() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim importeLinea As Double = 0
        Dim contador As Integer = 0
        Dim total As Double = 0
        Dim totalImp As Double = 0
        If HaMigrado Then
            'PASO 1 obtenemos la fecha de migracion y la fecha desde "Desde" y se la restamos a "Desde"
            '"Desde" <= fechamigracion - 3 meses
            If Not Desde > fechaMigracion.AddMonths(-3) Then
                Dim nombreM As String = ObtenerNombreBDAnterior()
                If IO.File.Exists(Application.StartupPath + "\fotos\" & nombreM) Then

                    Dim cad1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\fotos\" + nombreM + ";Jet OLEDB:Database Password=DB_PASSWORD;"
                    Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad1)
                    If cn1.State = ConnectionState.Closed Then cn1.Open()
                    Dim bd1 As New ConexionNet(cn1)

                    ' The old-database query has no tax columns, so its totals are precio minus
                    ' descuento plus recargo with no tax added.
                    consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.descuento) as descuento, sum(detalle_factura.precio) as total, sum(detalle_factura.recargo) as recargo, cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero "
                    ' In closing mode the dates are ignored and rows are chosen by closing number
                    ' and terminal. Otherwise the date range applies, invoice number 0 is
                    ' excluded, and the terminal filter is added only when TerminalListado is not
                    ' -1.
                    If numCierre > -1 Then
                        consulta = consulta + " where cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
                    Else

                        consulta = consulta + " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
                        consulta = consulta + " and detalle_factura.num_factura > 0 "

                        consulta = consulta + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
                    End If

                    consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago order by detalle_Factura.num_factura asc"
                    rd = bd1.ConsultaBD_DataTableReader(consulta)


                    While rd.Read
                        ' Example: lines summing precio 50, descuento 5 and recargo 2 give a total
                        ' of 47.
                        total = rd("total") - rd("descuento") + rd("recargo")

                        resp = resp + TextoDetalle(rd("numero"), "F - Venta", total, numCaracteresImp) + vbNewLine

                        totalDia = totalDia + total

                        Dim efectivo As Double = 0

                        ' pago -1 (pending) and 0 add nothing to fPago, although both still count
                        ' toward totalDia above.
                        If rd("pago") = -1 Then
                            'Estado Pendiente --> no se hace nada
                        Else
                            If rd("Pago") > 0 Then
                                Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                importeFPago = FormatNumber(importeFPago, numdecimales)
                                ' The form name is resolved against the current database (bd),
                                ' even for old-database rows.
                                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                If fPago.Keys.Contains(nombreFPago) Then
                                    fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                Else
                                    fPago.Add(nombreFPago, importeFPago)
                                End If
                            End If
                        End If
                    End While
                    rd.Close()

                    ' Old-database receipts are read only for Chile/Peru; the current-database
                    ' receipt query below runs for every region.
                    If ChilePeru Then
                        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.descuento) as descuento, sum(detalle_boleta.precio) as total, sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero "
                        If numCierre > -1 Then
                            consulta = consulta + " where cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
                        Else

                            consulta = consulta + " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
                        End If

                        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago order by detalle_boleta.num_factura asc"
                        rd = bd1.ConsultaBD_DataTableReader(consulta)
                        While rd.Read
                            total = rd("total") - rd("descuento") + rd("recargo")
                            Dim tipoTicket = "T - Venta"
                            If ChilePeru Then tipoTicket = "B - Venta"
                            resp = resp + TextoDetalle(rd("numero"), tipoTicket, total, numCaracteresImp) + vbNewLine

                            totalDia = totalDia + total

                            Dim efectivo As Double = 0

                            If rd("pago") = -1 Then
                                'Estado Pendiente --> no se hace nada
                            Else
                                If rd("Pago") > 0 Then
                                    Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                    importeFPago = FormatNumber(importeFPago, numdecimales)
                                    Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                    If fPago.Keys.Contains(nombreFPago) Then
                                        fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                    Else
                                        fPago.Add(nombreFPago, importeFPago)
                                    End If
                                End If
                            End If
                        End While
                        rd.Close()
                    End If  'Fin Chile-Perú
                    cn1.Close()
                End If
            End If
        End If
        ' Current invoices also carry the tax sum, whether tax is included, and the card/cash
        ' split stored on the header. Grouping on these header columns still yields one row per
        ' invoice.
        consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.descuento) as descuento, sum(detalle_factura.precio) as total, sum(detalle_factura.recargo) as recargo, cabecera_factura.pago, 
 Cabecera_Factura.impuestoincluido, sum(Detalle_Factura.impuesto) as impuesto, 
 cabecera_factura.tarjeta as TarjetaMixto, cabecera_factura.efectivo as EfectivoMixto  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero "
        If numCierre > -1 Then
            consulta = consulta + " where cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        Else

            consulta = consulta + " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
            consulta = consulta + " and detalle_factura.num_factura > 0 "

            consulta = consulta + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        End If

        consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago, Cabecera_Factura.impuestoincluido, cabecera_factura.tarjeta , cabecera_factura.efectivo order by detalle_Factura.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            Dim impuesto As Double = IIf(IsDBNull(rd("impuesto")), 0, rd("impuesto"))
            ' A null impuestoincluido becomes 0, that is False, so the tax is added on top.
            Dim impuestoIncluido As Boolean = IIf(IsDBNull(rd("impuestoIncluido")), 0, rd("impuestoIncluido"))
            total = rd("total") - rd("descuento") + rd("recargo")
            ' Example: precio 100, descuento 10, recargo 0 and impuesto 18 give 108 with tax not
            ' included and 90 with tax included.
            If impuestoIncluido = False Then
                total = total + impuesto
            End If

            resp = resp + TextoDetalle(rd("numero"), "F - Venta", total, numCaracteresImp) + vbNewLine

            totalDia = totalDia + total

            Dim efectivo As Double = 0

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    ' Code 1 splits the payment. TarjetaMixto goes to Tarjeta as stored, and
                    ' EfectivoMixto minus descuento plus recargo goes to Contado. Example:
                    ' Tarjetamixto 30, Efectivomixto 70, descuento 5 and recargo 0 add 30 to
                    ' Tarjeta and 65 to Contado. The tax added to the line total is not added to
                    ' either part.
                    If rd("pago") = 1 Then  'TARJETA
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        tarjeta = rd("Efectivomixto") - rd("descuento") + rd("recargo")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If

                    Else
                        ' Any other positive code puts the whole document total, with tax handled
                        ' as in the line total, under the name returned for that code.
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        If impuestoIncluido = False Then
                            importeFPago = importeFPago + impuesto
                        End If
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If
        End While
        rd.Close()
        ' Current-database receipts, built like the invoices above. Their label is B - Venta in
        ' Chile/Peru and T - Venta elsewhere.
        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.descuento) as descuento, sum(detalle_boleta.precio) as total, sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago, 
 Cabecera_boleta.impuestoincluido, sum(Detalle_boleta.impuesto) as impuesto, 
 cabecera_boleta.tarjeta as TarjetaMixto, cabecera_boleta.efectivo as EfectivoMixto  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero "
        If numCierre > -1 Then
            consulta = consulta + " where cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        Else

            consulta = consulta + " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
            consulta = consulta + " and detalle_boleta.num_factura > 0 "

            consulta = consulta + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
        End If

        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago,Cabecera_boleta.impuestoincluido, cabecera_boleta.tarjeta , cabecera_boleta.efectivo  order by detalle_boleta.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            Dim impuesto As Double = IIf(IsDBNull(rd("impuesto")), 0, rd("impuesto"))
            Dim impuestoIncluido As Boolean = IIf(IsDBNull(rd("impuestoIncluido")), 0, rd("impuestoIncluido"))
            total = rd("total") - rd("descuento") + rd("recargo")
            If impuestoIncluido = False Then
                total = total + impuesto
            End If
            Dim tipoTicket = "T - Venta"
            If ChilePeru Then tipoTicket = "B - Venta"
            resp = resp + TextoDetalle(rd("numero"), tipoTicket, total, numCaracteresImp) + vbNewLine

            totalDia = totalDia + total

            Dim efectivo As Double = 0

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    If rd("pago") = 1 Then  'TARJETA
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        tarjeta = rd("Efectivomixto") - rd("descuento") + rd("recargo")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If

                    Else
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        If impuestoIncluido = False Then
                            importeFPago = importeFPago + impuesto
                        End If
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If
        End While
        rd.Close()
        ' Only the text changes here, because totalDia and fPago have already received every row.
        If Resumido Then
            resp = TextoDetalle(0, "Total Ventas", totalDia, numCaracteresImp) + vbNewLine
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Blind variant of ObtenerVentas used by the ciego worker. It reads the same rows and feeds
    ''' the same accumulators, but each line shows XX.XX instead of the amount and no tax is added.
    ''' Old-database queries apply the date range and, when a closing is given, also the closing
    ''' filter; the current-database queries use one or the other.
    ''' </summary>
    Private Function ObtenerVentasCierreCiego() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim importeLinea As Double = 0
        Dim contador As Integer = 0
        Dim total As Double = 0
        ' Same migration test and older file as in ObtenerVentas.
        If HaMigrado Then
            'PASO 1 obtenemos la fecha de migracion y la fecha desde "Desde" y se la restamos a "Desde"
            '"Desde" <= fechamigracion - 3 meses
            If Not Desde > fechaMigracion.AddMonths(-3) Then
                Dim nombreM As String = ObtenerNombreBDAnterior()
                If IO.File.Exists(Application.StartupPath + "\fotos\" & nombreM) Then

                    Dim cad1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\fotos\" + nombreM + ";Jet OLEDB:Database Password=DB_PASSWORD;"
                    Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad1)
                    If cn1.State = ConnectionState.Closed Then cn1.Open()
                    Dim bd1 As New ConexionNet(cn1)

                    consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.descuento) as descuento, sum(detalle_factura.precio) as total, sum(detalle_factura.recargo) as recargo, cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero 
 where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
                    If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
                    consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago order by detalle_Factura.num_factura asc"
                    rd = bd1.ConsultaBD_DataTableReader(consulta)


                    While rd.Read
                        total = rd("total") - rd("descuento") + rd("recargo")

                        resp = resp + TextoDetalleCiego(rd("numero"), "F - Venta", "XX.XX", numCaracteresImp) + vbNewLine

                        totalDia = totalDia + total

                        Dim efectivo As Double = 0

                        If rd("pago") = -1 Then
                            'Estado Pendiente --> no se hace nada
                        Else
                            If rd("Pago") > 0 Then
                                Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                importeFPago = FormatNumber(importeFPago, numdecimales)
                                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                If fPago.Keys.Contains(nombreFPago) Then
                                    fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                Else
                                    fPago.Add(nombreFPago, importeFPago)
                                End If
                            End If
                        End If
                    End While
                    rd.Close()

                    If ChilePeru Then
                        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.descuento) as descuento, sum(detalle_boleta.precio) as total, sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero 
 where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
                        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
                        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago order by detalle_boleta.num_factura asc"
                        rd = bd1.ConsultaBD_DataTableReader(consulta)


                        While rd.Read
                            total = rd("total") - rd("descuento") + rd("recargo")
                            Dim tipoTicket = "T - Venta"
                            If ChilePeru Then tipoTicket = "B - Venta"
                            resp = resp + TextoDetalleCiego(rd("numero"), tipoTicket, "XX.XX", numCaracteresImp) + vbNewLine

                            totalDia = totalDia + total

                            Dim efectivo As Double = 0

                            If rd("pago") = -1 Then
                                'Estado Pendiente --> no se hace nada
                            Else
                                If rd("Pago") > 0 Then
                                    Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                    importeFPago = FormatNumber(importeFPago, numdecimales)
                                    Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                    If fPago.Keys.Contains(nombreFPago) Then
                                        fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                    Else
                                        fPago.Add(nombreFPago, importeFPago)
                                    End If
                                End If
                            End If
                        End While
                        rd.Close()
                    End If
                    cn1.Close()
                End If
            End If
        End If
        consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.descuento) as descuento, sum(detalle_factura.precio) as total, sum(detalle_factura.recargo) as recargo, cabecera_factura.pago, 
 cabecera_factura.tarjeta as TarjetaMixto, cabecera_factura.efectivo as EfectivoMixto  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero "
        If numCierre > -1 Then
            consulta = consulta + " where cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        Else
            consulta = consulta & " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        End If


        consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago, cabecera_factura.tarjeta , cabecera_factura.efectivo order by detalle_Factura.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            total = rd("total") - rd("descuento") + rd("recargo")

            resp = resp + TextoDetalleCiego(rd("numero"), "F - Venta", "XX.XX", numCaracteresImp) + vbNewLine

            totalDia = totalDia + total

            Dim efectivo As Double = 0

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    If rd("pago") = 1 Then  'TARJETA
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        ' Unlike ObtenerVentas, Contado receives EfectivoMixto as stored, without
                        ' subtracting descuento or adding recargo.
                        tarjeta = rd("Efectivomixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If

                    Else
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If
        End While
        rd.Close()

        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.descuento) as descuento, sum(detalle_boleta.precio) as total, sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago, 
 cabecera_boleta.tarjeta as TarjetaMixto, cabecera_boleta.efectivo as EfectivoMixto  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero "
        If numCierre > -1 Then
            consulta = consulta + " where cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        Else
            consulta = consulta & " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
        End If


        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago, cabecera_boleta.tarjeta , cabecera_boleta.efectivo  order by detalle_boleta.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            total = rd("total") - rd("descuento") + rd("recargo")
            Dim tipoTicket = "T - Venta"
            If ChilePeru Then tipoTicket = "B - Venta"
            resp = resp + TextoDetalleCiego(rd("numero"), tipoTicket, "XX.XX", numCaracteresImp) + vbNewLine

            totalDia = totalDia + total

            Dim efectivo As Double = 0

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    If rd("pago") = 1 Then  'TARJETA
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        tarjeta = rd("Efectivomixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If

                    Else
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If
        End While
        rd.Close()
        If Resumido Then
            resp = TextoDetalleCiego(0, "Total Ventas", "XX.XX", numCaracteresImp) + vbNewLine
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Total discount of invoices and receipts, taken as an absolute value per document:
    ''' per-document sums of -3 and 2 give 5. With a closing number, the closing and terminal
    ''' filters are added on top of the date range. The result is rounded to numdecimales.
    ''' </summary>
    Private Function ObtenerDescuentoVentas() As Double
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As Double = 0
        Dim totalImp As Double = 0
        consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.descuento) as total,cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero "
        consulta = consulta + " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago order by detalle_Factura.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            resp = resp + Math.Abs(rd("total"))

        End While
        rd.Close()

        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.descuento) as total,cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero "
        consulta = consulta + " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago order by detalle_boleta.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            resp = resp + Math.Abs(rd("total"))

        End While
        rd.Close()
        Return FormatNumber(resp, numdecimales)
    End Function
    ''' <summary>
    ''' Credit notes that have a payment form (pago &gt; 0) in the range or closing. Each invoice
    ''' number gets one Modificacion line, its signed total is split into modificacionesPositivas or
    ''' totalDevoluciones, and the signed amount is added to fPago. A shop filter, when set, is
    ''' bound twice because it applies to both header and detail.
    ''' </summary>
    Private Function ObtenerDevoluciones() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0
        Dim importeLinea As Double = 0
        Dim importeLineaImp As Double = 0
        Dim totalImp As Double = 0

        consulta = "Select detalle_abono.num_factura as numero, sum(detalle_abono.precio) as total, cabecera_abono.impuesto as totalimpuesto, cabecera_abono.pago, cabecera_abono.impuestoincluido " &
" from detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero " &
" where cabecera_abono.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "# and cabecera_abono.pago > 0 " & IIf(TerminalListado > -1, " and cabecera_abono.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_abono.numcierre = " & numCierre & " and cabecera_abono.terminal = '" & TerminalListado & "'"
        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            consulta = consulta + " and cabecera_abono.tienda like ? and detalle_abono.tienda like ?"
            filtro.Add("%" & tiendaSel)
            filtro.Add("%" & tiendaSel)
        End If
        consulta = consulta + " group by detalle_abono.num_factura, cabecera_abono.impuesto, cabecera_abono.pago, cabecera_abono.impuestoincluido order by detalle_abono.num_factura asc"
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)
        While rd.Read
            ' A null impuestoincluido is taken as True here, unlike the sales helpers where null
            ' means False.
            Dim impincluido As Boolean = IIf(IsDBNull(rd("impuestoincluido")), True, rd("impuestoincluido"))
            If impincluido Then
                resp = resp + TextoDetalle(rd("numero"), "Modificacion", rd("total"), numCaracteresImp) + vbNewLine
                If rd("total") > 0 Then
                    modificacionesPositivas = modificacionesPositivas + rd("total")
                Else
                    ' Negative totals are stored as positive magnitudes. A total of -20 adds 20
                    ' here, and the corrections total (positives minus devoluciones) then shows
                    ' -20.
                    totalDevoluciones -= rd("total")
                End If
            Else
                importeLinea = rd("total")
                ' When tax is excluded, the header impuesto is added. Example: total -20 with
                ' impuesto -4.20 prints -24.20 and adds 24.20 to totalDevoluciones.
                importeLineaImp = importeLinea + rd("totalimpuesto")
                resp = resp + TextoDetalle(rd("numero"), "Modificacion", importeLineaImp, numCaracteresImp) + vbNewLine
                If rd("total") > 0 Then
                    modificacionesPositivas += importeLineaImp
                Else
                    totalDevoluciones -= importeLineaImp
                End If
            End If

            If rd("Pago") > 0 Then
                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                If fPago.Keys.Contains(nombreFPago) Then
                    If impincluido Then
                        ' fPago takes the signed amount, so a refund lowers the total shown for
                        ' its form.
                        fPago(nombreFPago) = fPago(nombreFPago) + rd("total")
                    Else
                        fPago(nombreFPago) = fPago(nombreFPago) + importeLineaImp
                    End If
                Else
                    fPago.Add(nombreFPago, IIf(impincluido, rd("total"), importeLineaImp))
                End If
            End If

        End While

        rd.Close()
        Return resp
    End Function
    ''' <summary>
    ''' Totals-only sales. It counts invoices and receipts, old database first when applicable and
    ''' then current, sums their totals, and fills fPago as ObtenerVentas does. It returns a single
    ''' Nro.Ventas line whose ticket column holds the count.
    ''' </summary>
    Private Function ObtenerVentasResumido() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0
        Dim totalSinImp As Double = 0
        Dim totalSinImpYaConDesc As Double = 0
        Dim contAux As Integer = 0
        Dim totAux As Double = 0
        Dim importeLinea As Double = 0
        Dim totalImp As Double = 0
        ' Old-database rows are counted and summed without tax, under the same three-month
        ' migration rule.
        If HaMigrado Then
            'PASO 1 obtenemos la fecha de migracion y la fecha desde "Desde" y se la restamos a "Desde"
            '"Desde" <= fechamigracion - 3 meses
            If Not Desde > fechaMigracion.AddMonths(-3) Then
                Dim nombreM As String = ObtenerNombreBDAnterior()
                If IO.File.Exists(Application.StartupPath + "\fotos\" & nombreM) Then

                    Dim cad1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\fotos\" + nombreM + ";Jet OLEDB:Database Password=DB_PASSWORD;"
                    Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad1)
                    If cn1.State = ConnectionState.Closed Then cn1.Open()
                    Dim bd1 As New ConexionNet(cn1)

                    consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.precio) as total, sum (detalle_factura.descuento) as descuento,   sum(detalle_factura.recargo) as recargo, cabecera_factura.pago, " &
                        " cabecera_factura.tarjeta as TarjetaMixto, cabecera_factura.efectivo as EfectivoMixto  " &
                        " from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero " &
                        " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
                    If numCierre > -1 Then consulta = consulta & " And cabecera_factura.numcierre = " & numCierre & " And cabecera_factura.terminal = '" & TerminalListado & "'"

                    consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago, cabecera_factura.tarjeta , cabecera_factura.efectivo order by detalle_Factura.num_factura asc"
                    rd = bd1.ConsultaBD_DataTableReader(consulta)
                    While rd.Read
                        contAux = contAux + 1

                        totalSinImp = totalSinImp + rd("total") + rd("recargo")
                        totAux = totAux + rd("total") - rd("descuento") + rd("recargo")

                        If rd("pago") = -1 Then
                            'Estado Pendiente --> no se hace nada
                        Else
                            If rd("Pago") > 0 Then
                                If rd("pago") = 1 Then  'TARJETA
                                    Dim tarjeta As Double = rd("Tarjetamixto")
                                    tarjeta = FormatNumber(tarjeta, numdecimales)
                                    Dim nomFP As String = "Tarjeta"
                                    If fPago.Keys.Contains(nomFP) Then
                                        fPago(nomFP) = fPago(nomFP) + tarjeta
                                    Else
                                        fPago.Add(nomFP, tarjeta)
                                    End If
                                    tarjeta = rd("Efectivomixto")
                                    tarjeta = FormatNumber(tarjeta, numdecimales)
                                    nomFP = "Contado"
                                    If fPago.Keys.Contains(nomFP) Then
                                        fPago(nomFP) = fPago(nomFP) + tarjeta
                                    Else
                                        fPago.Add(nomFP, tarjeta)
                                    End If
                                Else
                                    Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                    importeFPago = FormatNumber(importeFPago, numdecimales)
                                    Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                    If fPago.Keys.Contains(nombreFPago) Then
                                        fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                    Else
                                        fPago.Add(nombreFPago, importeFPago)
                                    End If
                                End If
                            End If
                        End If

                        totalSinImpYaConDesc = totalSinImpYaConDesc + rd("total")
                    End While
                    rd.Close()

                    If ChilePeru Then
                        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.precio) as total, sum (detalle_boleta.descuento) as descuento,  sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago,  cabecera_boleta.tarjeta as TarjetaMixto, cabecera_boleta.efectivo as EfectivoMixto  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero 
 where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
                        If numCierre > -1 Then consulta = consulta & " And cabecera_boleta.numcierre = " & numCierre & " And cabecera_boleta.terminal = '" & TerminalListado & "'"
                        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago,cabecera_boleta.tarjeta , cabecera_boleta.efectivo order by detalle_boleta.num_factura asc"
                        rd = bd1.ConsultaBD_DataTableReader(consulta)
                        While rd.Read
                            contAux = contAux + 1

                            totalSinImp = totalSinImp + rd("total") + rd("recargo")
                            totAux = totAux + rd("total") - rd("descuento") + rd("recargo")

                            If rd("pago") = -1 Then
                                'Estado Pendiente --> no se hace nada
                            Else
                                If rd("Pago") > 0 Then
                                    If rd("pago") = 1 Then  'TARJETA
                                        Dim tarjeta As Double = rd("Tarjetamixto")
                                        tarjeta = FormatNumber(tarjeta, numdecimales)
                                        Dim nomFP As String = "Tarjeta"
                                        If fPago.Keys.Contains(nomFP) Then
                                            fPago(nomFP) = fPago(nomFP) + tarjeta
                                        Else
                                            fPago.Add(nomFP, tarjeta)
                                        End If
                                        tarjeta = rd("Efectivomixto")
                                        tarjeta = FormatNumber(tarjeta, numdecimales)
                                        nomFP = "Contado"
                                        If fPago.Keys.Contains(nomFP) Then
                                            fPago(nomFP) = fPago(nomFP) + tarjeta
                                        Else
                                            fPago.Add(nomFP, tarjeta)
                                        End If
                                    Else
                                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                                        importeFPago = FormatNumber(importeFPago, numdecimales)
                                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                                        If fPago.Keys.Contains(nombreFPago) Then
                                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                                        Else
                                            fPago.Add(nombreFPago, importeFPago)
                                        End If
                                    End If
                                End If
                            End If

                            totalSinImpYaConDesc = totalSinImpYaConDesc + rd("total")
                        End While
                        rd.Close()
                    End If  'Fin Chile-Perú
                    cn1.Close()
                End If
            End If
        End If
        consulta = "Select detalle_factura.num_factura as numero, sum(detalle_factura.precio) as total, sum (detalle_factura.descuento) as descuento,  sum(detalle_factura.recargo) as recargo, cabecera_factura.pago, " &
" sum(detalle_factura.impuesto) as impuesto, cabecera_factura.impuestoincluido, " &
" cabecera_factura.tarjeta as TarjetaMixto, cabecera_factura.efectivo as EfectivoMixto  " &
" from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero " &
" where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#"
        consulta = consulta + " and detalle_factura.num_factura > 0 "

        consulta = consulta + IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " And cabecera_factura.numcierre = " & numCierre & " And cabecera_factura.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago, cabecera_factura.tarjeta , cabecera_factura.efectivo, cabecera_factura.impuestoincluido order by detalle_Factura.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            contAux = contAux + 1
            ' Tax joins totAux only when not included: precio 100, descuento 10, recargo 0 and
            ' impuesto 18 add 108 when excluded and 90 when included.
            If rd("impuestoIncluido") = False Then
                totalSinImp = totalSinImp + rd("total") + rd("recargo") - rd("descuento") - rd("impuesto")
                totAux = totAux + rd("total") - rd("descuento") + rd("recargo") + rd("impuesto")
            Else
                totalSinImp = totalSinImp + rd("total") + rd("recargo") - rd("descuento")
                totAux = totAux + rd("total") - rd("descuento") + rd("recargo")
            End If

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    If rd("pago") = 1 Then  'TARJETA
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        ' For card-coded invoices, Contado gets EfectivoMixto minus descuento plus
                        ' recargo, plus the tax when it is not included.
                        tarjeta = rd("Efectivomixto") - rd("descuento") + rd("recargo")
                        If rd("impuestoIncluido") = False Then
                            tarjeta = tarjeta + rd("impuesto")
                        End If
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                    Else
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        If rd("impuestoIncluido") = False Then
                            importeFPago = importeFPago + rd("impuesto")
                        End If
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If

            totalSinImpYaConDesc = totalSinImpYaConDesc + rd("total")

        End While
        rd.Close()


        consulta = "Select detalle_boleta.num_factura as numero, sum(detalle_boleta.precio) as total, sum (detalle_boleta.descuento) as descuento, sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago, " &
" sum(detalle_boleta.impuesto) as impuesto, cabecera_boleta.impuestoincluido, " &
" cabecera_boleta.tarjeta as TarjetaMixto, cabecera_boleta.efectivo as EfectivoMixto  " &
" from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero " &
" where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" + IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")

        If numCierre > -1 Then consulta = consulta & " And cabecera_boleta.numcierre = " & numCierre & " And cabecera_boleta.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago, cabecera_boleta.tarjeta , cabecera_boleta.efectivo , cabecera_boleta.impuestoincluido order by detalle_boleta.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)

        While rd.Read
            contAux = contAux + 1
            If rd("impuestoIncluido") = False Then
                totalSinImp = totalSinImp + rd("total") + rd("recargo") - rd("descuento") - rd("impuesto")
                totAux = totAux + rd("total") - rd("descuento") + rd("recargo") + rd("impuesto")
            Else
                totalSinImp = totalSinImp + rd("total") + rd("recargo") - rd("descuento")
                totAux = totAux + rd("total") - rd("descuento") + rd("recargo")
            End If

            If rd("pago") = -1 Then
                'Estado Pendiente --> no se hace nada
            Else
                If rd("Pago") > 0 Then
                    If rd("pago") = 1 Then  'TARJETA
                        ' For receipts the excluded tax goes to the card part instead, while
                        ' Contado gets EfectivoMixto minus descuento plus recargo.
                        Dim tarjeta As Double = rd("Tarjetamixto")
                        If rd("impuestoIncluido") = False Then
                            tarjeta = tarjeta + rd("impuesto")
                        End If
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        Dim nomFP As String = "Tarjeta"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If
                        tarjeta = rd("Efectivomixto") - rd("descuento") + rd("recargo")
                        tarjeta = FormatNumber(tarjeta, numdecimales)
                        nomFP = "Contado"
                        If fPago.Keys.Contains(nomFP) Then
                            fPago(nomFP) = fPago(nomFP) + tarjeta
                        Else
                            fPago.Add(nomFP, tarjeta)
                        End If

                    Else
                        Dim importeFPago As Double = rd("total") - rd("descuento") + rd("recargo")
                        If rd("impuestoIncluido") = False Then
                            importeFPago = importeFPago + rd("impuesto")
                        End If
                        importeFPago = FormatNumber(importeFPago, numdecimales)
                        Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                        If fPago.Keys.Contains(nombreFPago) Then
                            fPago(nombreFPago) = fPago(nombreFPago) + importeFPago
                        Else
                            fPago.Add(nombreFPago, importeFPago)
                        End If
                    End If
                End If
            End If

            totalSinImpYaConDesc = totalSinImpYaConDesc + rd("total")

        End While
        rd.Close()
        ' Example: three invoices and two receipts totalling 240 give a row with 5 in the ticket
        ' column, the label Nro.Ventas and 240 formatted to numdecimales.
        resp = resp + TextoDetalle(contAux, "Nro.Ventas", totAux, numCaracteresImp) + vbNewLine
        ' This assignment overwrites totalDia rather than adding to it, so anything placed in
        ' totalDia before the call is discarded.
        totalDia = totAux
        Return resp
    End Function
    ''' <summary>
    ''' Sums the absolute precio of detail lines whose codigo is -99, one sum per document. It
    ''' covers old (when applicable) and current invoices and receipts, and rounds to numdecimales.
    ''' </summary>
    Private Function ObtenerDescuentoVentasResumido() As Double
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contAux As Integer = 0

        Dim totAux As Double = 0
        ' The older file is used under the same three-month migration rule as the sales helpers.
        If HaMigrado Then
            'PASO 1 obtenemos la fecha de migracion y la fecha desde "Desde" y se la restamos a "Desde"
            '"Desde" <= fechamigracion - 3 meses
            If Not Desde > fechaMigracion.AddMonths(-3) Then
                Dim nombreM As String = ObtenerNombreBDAnterior()
                If IO.File.Exists(Application.StartupPath + "\fotos\" & nombreM) Then

                    Dim cad1 As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\fotos\" + nombreM + ";Jet OLEDB:Database Password=DB_PASSWORD;"
                    Dim cn1 As OleDb.OleDbConnection = New OleDb.OleDbConnection(cad1)
                    If cn1.State = ConnectionState.Closed Then cn1.Open()
                    Dim bd1 As New ConexionNet(cn1)

                    consulta = "Select detalle_factura.num_factura As numero, sum(detalle_factura.precio) As total,cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura On detalle_factura.num_factura = cabecera_factura.numero " &
                        " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# And #" + Format(Hasta, formatoFecha) + "#" &
                        IIf(TerminalListado > -1, " And cabecera_factura.terminal='" & TerminalListado & "'", "") &
                        " and detalle_factura.codigo = -99"
                    If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
                    consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago order by detalle_Factura.num_factura asc"
                    rd = bd1.ConsultaBD_DataTableReader(consulta)
                    While rd.Read
                        contAux = contAux + 1

                        totAux = totAux + Math.Abs(rd("total"))

                    End While
                    rd.Close()

                    If ChilePeru Then
                        consulta = "Select detalle_boleta.num_factura As numero, sum(detalle_boleta.precio) As total,cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta On detalle_boleta.num_factura = cabecera_boleta.numero " &
                        " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# And #" + Format(Hasta, formatoFecha) + "#" &
                        IIf(TerminalListado > -1, " And cabecera_boleta.terminal='" & TerminalListado & "'", "") &
                        " and detalle_boleta.codigo = -99"
                        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
                        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago order by detalle_boleta.num_factura asc"
                        rd = bd1.ConsultaBD_DataTableReader(consulta)
                        While rd.Read
                            contAux = contAux + 1

                            totAux = totAux + Math.Abs(rd("total"))

                        End While
                        rd.Close()
                    End If
                    cn1.Close()
                End If
            End If
        End If
        consulta = "Select detalle_factura.num_factura As numero, sum(detalle_factura.precio) As total,cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura On detalle_factura.num_factura = cabecera_factura.numero " &
                        " where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# And #" + Format(Hasta, formatoFecha) + "#" &
                        IIf(TerminalListado > -1, " And cabecera_factura.terminal='" & TerminalListado & "'", "") &
                        " and detalle_factura.codigo = -99"
        If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_Factura.num_factura,cabecera_factura.pago order by detalle_Factura.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            contAux = contAux + 1

            totAux = totAux + Math.Abs(rd("total"))

        End While
        rd.Close()

        consulta = "Select detalle_boleta.num_factura As numero, sum(detalle_boleta.precio) As total,cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta On detalle_boleta.num_factura = cabecera_boleta.numero " &
                        " where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# And #" + Format(Hasta, formatoFecha) + "#" &
                        IIf(TerminalListado > -1, " And cabecera_boleta.terminal='" & TerminalListado & "'", "") &
                        " and detalle_boleta.codigo = -99"
        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_boleta.num_factura,cabecera_boleta.pago order by detalle_boleta.num_factura asc"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            contAux = contAux + 1

            totAux = totAux + Math.Abs(rd("total"))

        End While
        rd.Close()
        Return FormatNumber(totAux, numdecimales)
    End Function
    ''' <summary>
    ''' Employee ticket body. It groups invoice and receipt lines by waiter, payment form and tax
    ''' mode, and adds each group's net amount (precio + recargo + tax when excluded − descuento) to
    ''' that waiter's fEmpleados entry and to totalDia. The amount before discount goes to fPago. It
    ''' returns one line per waiter in first-seen order.
    ''' </summary>
    Private Function ObtenerVentasResumidoEmpleados() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0
        Dim totalSinImp As Double = 0
        Dim totalSinImpYaConDesc As Double = 0
        Dim contAux As Integer = 0

        consulta = "Select detalle_factura.codCamarero,detalle_factura.nombreCamarero,sum (detalle_factura.descuento) as descuento, sum(detalle_factura.precio) as total, sum(detalle_factura.impuesto) as impuesto, cabecera_factura.impuestoincluido, 
 sum(detalle_factura.recargo) as recargo, cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero " &
" where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "# and cabecera_factura.numero > 0 " & IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_factura.codCamarero, detalle_factura.nombreCamarero, cabecera_factura.pago, cabecera_factura.impuestoincluido"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            ' Groups with no waiter code stay out of fEmpleados and totalDia but still feed fPago
            ' below.
            If Not IsDBNull(rd("codCamarero")) Then
                Dim total1 As Double = rd("total") + rd("recargo")
                If rd("impuestoIncluido") = False Then
                    total1 = total1 + rd("impuesto")
                End If
                Dim descuento As Double = rd("descuento")
                total1 = total1 - descuento
                totalDia = totalDia + total1
                total1 = FormatNumber(total1, numdecimales)
                ' A null waiter name is filed under the empty string, so all such groups share one
                ' entry.
                Dim nombreCamarero As String = IIf(IsDBNull(rd("nombrecamarero")), "", rd("nombrecamarero"))
                If fEmpleados.Keys.Contains(nombreCamarero) Then
                    fEmpleados(nombreCamarero) = fEmpleados(nombreCamarero) + total1
                Else
                    fEmpleados.Add(nombreCamarero, total1)
                End If
            End If

            If rd("Pago") > 0 Then
                ' fPago receives the amount before discount. Example: total 50, recargo 0 and
                ' descuento 5 add 50 to the payment form, while the waiter gets 45.
                Dim importeFpago As Double = rd("total") + rd("recargo")
                If rd("impuestoIncluido") = False Then
                    importeFpago = importeFpago + rd("impuesto")
                End If
                importeFpago = FormatNumber(importeFpago, numdecimales)
                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                If fPago.Keys.Contains(nombreFPago) Then
                    fPago(nombreFPago) = fPago(nombreFPago) + importeFpago
                Else
                    fPago.Add(nombreFPago, importeFpago)
                End If
            End If
        End While
        rd.Close()

        consulta = "Select detalle_boleta.codCamarero,detalle_boleta.nombreCamarero,sum (detalle_boleta.descuento) as descuento, sum(detalle_boleta.precio) as total, sum(detalle_boleta.impuesto) as impuesto, cabecera_boleta.impuestoincluido, 
 sum(detalle_boleta.recargo) as recargo, cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero " &
" where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_boleta.codCamarero, detalle_boleta.nombreCamarero, cabecera_boleta.pago, cabecera_boleta.impuestoincluido"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            If Not IsDBNull(rd("codCamarero")) Then
                Dim total1 As Double = rd("total") + rd("recargo")
                If rd("impuestoIncluido") = False Then
                    total1 = total1 + rd("impuesto")
                End If
                Dim descuento As Double = rd("descuento")
                total1 = total1 - descuento

                total1 = FormatNumber(total1, numdecimales)
                totalDia = totalDia + total1
                Dim nombreCamarero As String = IIf(IsDBNull(rd("nombrecamarero")), "", rd("nombrecamarero"))
                If fEmpleados.Keys.Contains(nombreCamarero) Then
                    fEmpleados(nombreCamarero) = fEmpleados(nombreCamarero) + total1
                Else
                    fEmpleados.Add(nombreCamarero, total1)
                End If
            End If

            If rd("Pago") > 0 Then
                Dim importeFpago As Double = rd("total") + rd("recargo")
                If rd("impuestoIncluido") = False Then
                    importeFpago = importeFpago + rd("impuesto")
                End If
                importeFpago = FormatNumber(importeFpago, numdecimales)
                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                If fPago.Keys.Contains(nombreFPago) Then
                    fPago(nombreFPago) = fPago(nombreFPago) + importeFpago
                Else
                    fPago.Add(nombreFPago, importeFpago)
                End If
            End If
        End While
        rd.Close()
        ' The day total is rounded before the worker adds the opening cash.
        totalDia = FormatNumber(totalDia, numdecimales)
        For Each kvp In fEmpleados
            resp = resp + TextoDetalle2(kvp.Key, kvp.Value, numCaracteresImp) + vbNewLine
        Next
        Return resp
    End Function
    ''' <summary>
    ''' Absolute precio of codigo -99 lines for invoices and receipts, grouped by waiter and form,
    ''' summed and rounded.
    ''' </summary>
    Private Function ObtenerDescuentoVentasResumidoEmpleados() As Double
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0

        consulta = "Select detalle_factura.codCamarero,detalle_factura.nombreCamarero, sum(detalle_factura.precio) as total,cabecera_factura.pago  
 from detalle_factura inner join cabecera_factura on detalle_factura.num_factura = cabecera_factura.numero 
 where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "") &
" and detalle_factura.codigo = -99"
        If numCierre > -1 Then consulta = consulta & " and cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_factura.codCamarero, detalle_factura.nombreCamarero, cabecera_factura.pago"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            total = total + Math.Abs(rd("total"))
        End While

        consulta = "Select detalle_boleta.codCamarero,detalle_boleta.nombreCamarero, sum(detalle_boleta.precio) as total,cabecera_boleta.pago  
 from detalle_boleta inner join cabecera_boleta on detalle_boleta.num_factura = cabecera_boleta.numero 
 where cabecera_boleta.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and cabecera_boleta.terminal='" & TerminalListado & "'", "") &
" and detalle_boleta.codigo = -99"
        If numCierre > -1 Then consulta = consulta & " and cabecera_boleta.numcierre = " & numCierre & " and cabecera_boleta.terminal = '" & TerminalListado & "'"
        consulta = consulta + " group by detalle_boleta.codCamarero, detalle_boleta.nombreCamarero, cabecera_boleta.pago"
        rd = bd.ConsultaBD_DataTableReader(consulta)
        While rd.Read
            total = total + Math.Abs(rd("total"))
        End While
        Return FormatNumber(total, numdecimales)
    End Function
    ''' <summary>
    ''' Sum of credit-note line prices over the range, filtered on the header's fecha column rather
    ''' than fechaventa. Every payment code counts, and the shop filter is bound twice for header
    ''' and detail.
    ''' </summary>
    Private Function ObtenerEmisionDeVales() As Double
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim total As Double = 0


        consulta = "Select detalle_abono.num_factura as numero, sum(detalle_abono.precio) as total, cabecera_abono.pago " &
" from detalle_abono inner join cabecera_abono on detalle_abono.num_abono = cabecera_abono.numero " &
" where cabecera_abono.fecha between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "# " & IIf(TerminalListado > -1, " and cabecera_abono.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and cabecera_abono.numcierre = " & numCierre & " and cabecera_abono.terminal = '" & TerminalListado & "'"
        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            consulta = consulta + " and cabecera_abono.tienda like ? and detalle_abono.tienda like ?"
            filtro.Add("%" & tiendaSel)
            filtro.Add("%" & tiendaSel)
        End If
        consulta = consulta + " group by detalle_abono.num_factura, cabecera_abono.pago order by detalle_abono.num_factura asc"
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)

        While rd.Read
            total = total + rd("total")
        End While
        rd.Close()
        Return total
    End Function
    ''' <summary>
    ''' Returns one "Cobro Vale Desc." line with the sum of pagoValeDescuento in range and adds that
    ''' sum to totalDia. When the sum is null, no line is produced.
    ''' </summary>
    Private Function ObtenerCobrosValesDescuento() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim total As Double = 0


        consulta = "Select sum(cabecera_factura.pagoValeDescuento) as total  " &
" from cabecera_factura " &
" where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            consulta = consulta + "   and cabecera_factura.tienda like ? "
            filtro.Add("%" & tiendaSel)
        End If
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)

        If rd.Read Then
            If Not IsDBNull(rd("total")) Then
                resp = resp + TextoDetalle(0, "Cobro Vale Desc.", IIf(IsDBNull(rd("total")), 0, rd("total")), numCaracteresImp) + vbNewLine
                totalDia = totalDia + IIf(IsDBNull(rd("total")), 0, rd("total"))
            End If
        Else
            resp = resp + TextoDetalle(0, "Cobro Vale Desc.", 0, numCaracteresImp) + vbNewLine
        End If

        rd.Close()
        Return resp
    End Function
    ''' <summary>
    ''' Sum of pagoTarjetaRegalo in range, also added to totalDia; 0 when the sum is null.
    ''' </summary>
    Private Function ObtenerCobrosTRegalo() As Double
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim total As Double = 0

        consulta = "Select sum(cabecera_factura.pagoTarjetaRegalo) as total " &
" from cabecera_factura " &
" where cabecera_factura.fechaventa between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            consulta = consulta + "   and cabecera_factura.tienda like ? "
            filtro.Add("%" & tiendaSel)
        End If
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)

        If rd.Read Then
            If Not IsDBNull(rd("total")) Then
                total = total + IIf(IsDBNull(rd("total")), 0, rd("total"))
                totalDia = totalDia + IIf(IsDBNull(rd("total")), 0, rd("total"))
            End If
        End If

        Return total
    End Function
    ''' <summary>
    ''' Debt payments, one Cobro Deuda line per payment detail, with each amount added to totalDia.
    ''' Code 3 spreads the invoice's recorded form amounts into fPago, and other positive codes add
    ''' the payment amount under their form.
    ''' </summary>
    Private Function ObtenerCobrosDeudas() As String
        Dim consulta As String = ""
        Dim rd As DataTableReader
        Dim resp As String = ""
        Dim contador As Integer = 0
        Dim total As Double = 0

        consulta = "Select cabecera_pago.num_factura as numero, detalle_pago.importe as total, detalle_pago.forma_pago as pago " &
" from cabecera_pago inner join detalle_pago on cabecera_pago.num_pago = detalle_pago.num_pago " &
" where detalle_pago.fecha between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "#" & IIf(TerminalListado > -1, " and detalle_pago.terminal='" & TerminalListado & "'", "")
        If numCierre > -1 Then consulta = consulta & " and detalle_pago.numcierre = " & numCierre & " and detalle_pago.terminal = '" & TerminalListado & "'"
        Dim filtro As New List(Of String)
        If tiendaSel <> "" Then
            consulta = consulta + " and cabecera_pago.tienda like ? and detalle_pago.tienda like ?"
            filtro.Add("%" & tiendaSel)
            filtro.Add("%" & tiendaSel)
        End If
        consulta = consulta + " order by cabecera_pago.num_factura asc"
        rd = ConsultaConFiltro(bd, conexion, consulta, filtro)

        While rd.Read
            resp = resp + TextoDetalle(rd("numero"), "Cobro Deuda", rd("total"), numCaracteresImp) + vbNewLine
            totalDia = totalDia + rd("total")

            If rd("pago") = 3 Then  'Si pago es con vale descuento, llenamos fpago con las formas de pago(en efectivo o tarjeta) ya que cuando us una venta con vale descuento/proveedor, llenamos formsPago_venta con el vale y descontamos su importe con la suma de las otras formas de pago
                ' Reads every form amount recorded for the paid invoice in formapago_venta and
                ' adds each under its form name.
                Dim rd1 As DataTableReader = bd.ConsultaBD_DataTableReader("Select formapago_venta.importe, formapago.nombre as nomfpago from formapago_venta left JOIN FormaPago ON formapago_venta.codformaPago = FormaPago.Codigo where num_factura = " & rd("numero"))
                While rd1.Read

                    Dim nomF As String = rd1("nomfpago")
                    If fPago.Keys.Contains(nomF) Then
                        fPago(nomF) = fPago(nomF) + rd1("importe")
                    Else
                        fPago.Add(nomF, rd1("importe"))
                    End If
                End While
            ElseIf rd("Pago") > 0 Then
                Dim nombreFPago As String = obtenerNomFormaPagoXCodigo(bd, rd("pago"))
                If fPago.Keys.Contains(nombreFPago) Then
                    fPago(nombreFPago) = fPago(nombreFPago) + rd("total")
                Else
                    fPago.Add(nombreFPago, rd("total"))
                End If
            End If
        End While
        Return resp
    End Function
    ''' <summary>
    ''' All observacion rows of the closing, each followed by a carriage return, after an
    ''' Observaciones heading. When there are no rows, only the heading is returned.
    ''' </summary>
    Private Function ObtenerObservaciones() As String
        Dim cad As String = ""
        Dim dt As DataTableReader
        Dim obs As String = "Observaciones: " & vbNewLine

        cad = "select observacion from cierre_caja where numcierrecaja=" & numCierre

        dt = bd.ConsultaBD_DataTableReader(cad)
        While dt.Read
            obs = obs & dt("Observacion") & vbCr
        End While
        Return obs
    End Function
    ''' <summary>
    ''' Employee name from the first cierre_caja row of the closing. It is empty when there is no
    ''' row or the name is null, and the daily and totals-only workers then omit the Empleado line.
    ''' </summary>
    Private Function ObtenerEmpCierre() As String
        Dim cad As String = ""
        Dim dt As DataTableReader
        Dim resp As String = ""

        cad = "select nom_empleado from cierre_caja where numcierrecaja=" & numCierre
        dt = bd.ConsultaBD_DataTableReader(cad)
        If dt.Read Then
            resp = IIf(IsDBNull(dt("nom_empleado")), "", dt("nom_empleado"))
        End If
        dt.Read()
        Return resp
    End Function
    ''' <summary>
    ''' Daily/closing ticket with real amounts. Order matters: ObtenerVentas fills totalDia and
    ''' fPago before the income total, and ObtenerDevoluciones adds credit notes to fPago before the
    ''' payment-form loop. Gastos and retiradas are fetched first because the Contado row subtracts
    ''' them.
    ''' </summary>
    Private Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_nuevo()
        Dim rd As DataTableReader
        Dim consulta As String = ""
        Dim totalTicket As String = ""
        Dim pgContado As String
        Dim pgTarjeta As String
        Dim pgOtros As String
        Dim retorno As String

        Dim resp As String = "", lineaGas As String = "", lineaRet As String = "", lineaEntada As String = ""
        Dim importeGastos As Double = 0
        Dim importeRetiradas As Double = 0
        Dim importeCajaInicial As Double = 0
        Dim importeEntrada As Double = 0
        Dim totalEntrada As Double = 0
        Dim totalSalidas As Double = 0
        Dim tEntradasRectificadas As Double = 0
        Dim tGeneral As Double = 0
        Dim importeConteo As Double = 0
        Dim totCaja As Double = 0
        Dim empleado As String = ""

        importeGastos = ObtenerGastos()
        importeRetiradas = ObtenerRetiradas()
        importeCajaInicial = importeCierreAnteriror
        empleado = ObtenerEmpCierre()

        Dim descuentoTotVentas As Double = ObtenerDescuentoVentas()

        ' Changes the field itself; each entry point uses a fresh instance, so the ticket is
        ' narrowed only once.
        numCaracteresImp = numCaracteresImp - 2
        Dim totTicket As String = Emp_Nombre + vbNewLine
        totTicket = totTicket + Emp_Dir + vbNewLine
        totTicket = totTicket + Emp_Cif + vbNewLine
        If empleado.Length > 0 Then
            totTicket = totTicket + "Empleado: " & empleado & vbNewLine
        End If
        totTicket = totTicket & vbNewLine

        If Resumido Then
            totTicket = totTicket & "Ventas Totalizadas" & vbNewLine
        Else
            totTicket = totTicket & "Ventas Detalladas" & vbNewLine
        End If

        totTicket = totTicket + "Desde " & Desde.ToShortDateString & " a " & Hasta.ToShortDateString & vbNewLine
        totTicket = totTicket + "Hora " & Format(DateTime.Now, "HH:mm") & vbNewLine

        ' The terminal line appears only for a positive terminal, so 0 and -1 omit it; the closing
        ' line below follows the same rule.
        If TerminalListado > 0 Then
            totTicket = totTicket + "Terminal " & TerminalListado & vbNewLine
        End If

        If numCierre > 0 Then
            totTicket = totTicket + "Nro. Cierre " & numCierre & vbNewLine
        End If
        totTicket = totTicket & vbNewLine

        totTicket = totTicket & "I N G R E S O S" & vbNewLine

        Dim cadMenos As String = ""
        ' Loops from 0 to the width - 1, so a 29 width gives 29 dashes.
        For i = 0 To numCaracteresImp - 1
            cadMenos = cadMenos & "-"
        Next
        totTicket = totTicket + cadMenos + vbNewLine

        Dim parcParaCI As String = ""
        lineaEntada = ObtenerVentas()
        ' With a closing, the opening cash heads the income lines. importeCajaInicial is the
        ' caller's dCierreAnterior.
        If numCierre > -1 Then
            parcParaCI = TextoDetalle(0, "C.Inicial", importeCajaInicial, numCaracteresImp)
            totTicket = totTicket + parcParaCI + vbNewLine + lineaEntada
        Else
            totTicket = totTicket + lineaEntada
        End If

        ' importeEntrada stays 0, so this is opening cash plus sales: 100 of opening cash and 500
        ' of sales give 600.
        totalEntrada = importeCajaInicial + totalDia + importeEntrada

        ' TextoDerecha puts a 10-dash rule under the amount column.
        totTicket = totTicket + TextoDerecha("----------", numCaracteresImp) + vbNewLine
        totTicket = totTicket + TextoDetalle(0, "Total ", totalEntrada, numCaracteresImp) + vbNewLine

        totTicket = totTicket & vbNewLine & "S A L I D A S" & vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine
        lineaGas = TextoDetalle(0, "Gastos", -importeGastos, numCaracteresImp)
        lineaRet = TextoDetalle(0, "Retiradas", -importeRetiradas, numCaracteresImp)
        '-----> TOTAL SALIDAS = Gastos + Retiradas
        totTicket = totTicket + lineaGas + vbNewLine + lineaRet + vbNewLine
        totalSalidas = importeGastos + importeRetiradas
        totTicket = totTicket + TextoDerecha("----------", numCaracteresImp) + vbNewLine
        totTicket = totTicket + TextoDetalle(0, "Total ", -totalSalidas, numCaracteresImp) + vbNewLine

        totTicket = totTicket & vbNewLine & "R E C T I F I C A D A S" & vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine
        Dim devolRect As String = ObtenerDevoluciones()
        totTicket = totTicket + devolRect

        ' Example: 10 of positive corrections and 30 of refunds give -20.
        tEntradasRectificadas = modificacionesPositivas - totalDevoluciones

        totTicket = totTicket + TextoDerecha("----------", numCaracteresImp) + vbNewLine
        totTicket = totTicket + TextoDetalle(0, "Total ", tEntradasRectificadas, numCaracteresImp) + vbNewLine

        totTicket = totTicket + cadMenos + vbNewLine

        ' Example: income 600, outflows 70 (gastos 20 plus retiradas 50) and corrections -20 give
        ' a general total of 510.
        tGeneral = totalEntrada - totalSalidas + tEntradasRectificadas

        totTicket = totTicket + TextoDetalle(0, "T.GENERAL", tGeneral, numCaracteresImp) + vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine

        totTicket = totTicket & vbNewLine & "POR FORMAS DE PAGO" & vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine

        If numCierre > -1 Then
            ' esFPago True puts the concept at the left, cut to 18 characters, instead of after
            ' the ticket-number column.
            parcParaCI = TextoDetalle(0, "C.Inicial", importeCajaInicial, numCaracteresImp, True)
            totTicket = totTicket + parcParaCI + vbNewLine
        End If

        For Each kvp In fPago
            ' Cash is shown net of expenses and withdrawals: Contado 300 with gastos 20 and
            ' retiradas 50 prints 230. The key comparison ignores case.
            If kvp.Key.ToLower = "contado" Then
                totTicket = totTicket + TextoDetalle(0, kvp.Key, kvp.Value - importeGastos - importeRetiradas, numCaracteresImp, True) + vbNewLine
            Else
                totTicket = totTicket + TextoDetalle(0, kvp.Key, kvp.Value, numCaracteresImp, True) + vbNewLine

            End If
        Next

        If numCierre > -1 Then
            totTicket = totTicket + cadMenos + vbNewLine
            totTicket = totTicket & vbNewLine & "CONTEO TURNO ACTUAL" & vbNewLine
            totTicket = totTicket + cadMenos + vbNewLine

            totCaja = ObtenerConteoCierreCaja()

            pgContado = TextoDetalle(0, "Contado", totCaja, numCaracteresImp, True)
            totTicket = totTicket + pgContado + vbNewLine
            retorno = TextoDetalle(0, "Dejo en caja", importeDejaEnCaja, numCaracteresImp, True)
            totTicket = totTicket + retorno + vbNewLine

            Dim cadDif As String = "Diferencia Contado"
            ' The difference uses the raw Contado from fPago, not the net figure printed above.
            ' Example: counted 150 against Contado 140.50 gives +9.5.
            Dim dif As Double = totCaja
            ' This lookup is case-sensitive, unlike the ToLower test in the payment loop.
            If fPago.Keys.Contains("Contado") Then
                dif -= fPago("Contado")
            End If
            dif = FormatNumber(dif, numdecimales)

            If dif > 0 Then
                ' The + is joined to the Double's default text, so the number is not padded to
                ' numdecimales. The label and the right-aligned value together fill the ticket
                ' width.
                totTicket = totTicket + cadDif + TextoDerecha("+" & dif, numCaracteresImp - cadDif.Length) + vbNewLine
            Else
                totTicket = totTicket + cadDif + TextoDerecha(dif, numCaracteresImp - cadDif.Length) + vbNewLine
            End If
        End If

        ' Discounts are printed as a negative amount: 12.40 of discounts shows as -12.40.
        pgOtros = TextoDetalle(0, "T. Des.", -descuentoTotVentas, numCaracteresImp, True)
        totTicket = totTicket + pgOtros + vbNewLine

        ' The devices section appears only when DispositivosMoviles has any row.
        If HayDispositivo() Then
            ObtenerImporteDispositivos()
            totTicket = totTicket + cadMenos + vbNewLine
            totTicket = totTicket & vbNewLine & "VENTAS POR DISPOSITIVOS" & vbNewLine
            totTicket = totTicket + cadMenos + vbNewLine

            For Each kvp In dicDispositivos
                totTicket = totTicket + TextoDetalle(0, kvp.Key, kvp.Value, numCaracteresImp, True) + vbNewLine

            Next
        End If

        ' Observations close the ticket.
        totTicket = totTicket + vbNewLine + ObtenerObservaciones()

        ListadoTextoPlano = totTicket
    End Sub
    ''' <summary>
    ''' True when DispositivosMoviles has at least one row; the row contents are not examined.
    ''' </summary>
    Private Function HayDispositivo() As Boolean
        Dim resp As Boolean = False
        Dim cad As String = "select * from DispositivosMoviles"
        Dim rd As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If rd.Read Then
            resp = True
        End If
        rd.Close()
        Return resp
    End Function
    ''' <summary>
    ''' Device name for an identifier; empty when no row matches or the name is null.
    ''' </summary>
    Private Function ObtenerNumDispositivo(id As String) As String
        Dim resp As String = ""
        Dim cad As String = "select * from DispositivosMoviles where identificador='" & id & "'"
        Dim rd As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        If rd.Read Then
            resp = IIf(IsDBNull(rd("NomDispositivo")), "", rd("NomDispositivo"))
        End If
        rd.Close()
        Return resp
    End Function
    ''' <summary>
    ''' Adds each invoice header's total (total − descuento + recargo, plus impuesto when not
    ''' included) under its device label. Only invoices are read, not receipts. In date mode, only
    ''' rows with Borrar=0 count.
    ''' </summary>
    Private Sub ObtenerImporteDispositivos()
        Dim cad As String = "Select dispositivo, recargo as rec, total as prec, impuesto as imp, impuestoincluido, descuento, numero " &
                " FROM cabecera_factura "
        'Caso 1: Si es un a venta de todo el día, obtenemos el importe de la terminal pasada
        If numCierre > -1 Then
            cad = cad + " where cabecera_factura.numcierre = " & numCierre & " and cabecera_factura.terminal = '" & TerminalListado & "'"
        Else

            cad = cad + " WHERE cabecera_factura.fechaventa  between #" + Format(Desde, formatoFecha) + "# and #" + Format(Hasta, formatoFecha) + "# AND cabecera_factura.Borrar=0 " & IIf(TerminalListado > -1, " and cabecera_factura.terminal='" & TerminalListado & "'", "")
        End If

        cad = cad + " ORDER BY NUMERO"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
        Dim contador As Integer = 0
        Dim hay As Boolean = False
        While dt.Read
            Dim id As String = IIf(IsDBNull(dt("dispositivo")), "", dt("dispositivo"))
            Dim imp As Double = 0
            Dim numDispositivo As String = "PC"
            ' A header without a device id, or with an id that has no named device, is counted
            ' under PC.
            If id.Length > 0 Then
                Dim nomDispositivo As String = ObtenerNumDispositivo(id)
                If nomDispositivo.Length > 0 Then
                    numDispositivo = "Dispositivo " + nomDispositivo
                End If
            End If

            If dt("impuestoIncluido") = False Then
                imp = dt("prec") - dt("descuento") + dt("rec") + dt("IMP")
            Else
                imp = dt("prec") - dt("descuento") + dt("rec")
            End If
            If Not dicDispositivos.Keys.Contains(numDispositivo) Then
                dicDispositivos.Add(numDispositivo, imp)
            Else
                dicDispositivos(numDispositivo) = dicDispositivos(numDispositivo) + imp
            End If
        End While
        dt.Close()
    End Sub
    ''' <summary>
    ''' Blind-count variant. Amounts in the income, outflow, totals and payment-form sections become
    ''' XX.XX, while a closing still shows the counted cash and the amount left in full. It still
    ''' runs ObtenerVentasCierreCiego, because fPago provides the form names to list.
    ''' </summary>
    Private Sub CrearListadoCajaDiariaGeneralFormatoTicket_PrintDirecto_ciego()
        Dim rd As DataTableReader
        Dim consulta As String = ""
        Dim totalTicket As String = ""
        Dim pgContado As String
        Dim pgTarjeta As String
        Dim pgOtros As String
        Dim retorno As String
        Dim resp As String = "", lineaGas As String = "", lineaRet As String = "", lineaEntada As String = ""
        Dim importeGastos As Double = 0
        Dim importeRetiradas As Double = 0
        Dim importeCajaInicial As Double = 0
        Dim importeEntrada As Double = 0
        Dim totalEntrada As Double = 0
        Dim totalSalidas As Double = 0
        Dim tGeneral As Double = 0
        Dim importeConteo As Double = 0
        Dim totCaja As Double = 0
        Dim empleado As String = ""

        empleado = ObtenerEmpCierre()

        numCaracteresImp = numCaracteresImp - 2
        Dim totTicket As String = Emp_Nombre + vbNewLine
        totTicket = totTicket + Emp_Dir + vbNewLine
        totTicket = totTicket + Emp_Cif + vbNewLine
        If empleado.Length > 0 Then
            totTicket = totTicket + "Empleado: " & empleado & vbNewLine
        End If
        totTicket = totTicket & vbNewLine

        If Resumido Then
            totTicket = totTicket & "Ventas Totalizadas" & vbNewLine
        Else
            totTicket = totTicket & "Ventas Detalladas" & vbNewLine
        End If

        totTicket = totTicket + "Desde " & Desde.ToShortDateString & " a " & Hasta.ToShortDateString & vbNewLine
        totTicket = totTicket + "Hora " & Format(DateTime.Now, "HH:mm") & vbNewLine

        If TerminalListado > 0 Then
            totTicket = totTicket + "Terminal " & TerminalListado & vbNewLine
        End If

        If numCierre > 0 Then
            totTicket = totTicket + "Nro. Cierre " & numCierre & vbNewLine
        End If
        totTicket = totTicket & vbNewLine

        totTicket = totTicket & "I N G R E S O S" & vbNewLine

        Dim cadMenos As String = ""
        For i = 0 To numCaracteresImp - 1
            cadMenos = cadMenos & "-"
        Next
        totTicket = totTicket + cadMenos + vbNewLine

        Dim parcParaCI As String = ""
        ' Called for its effect on fPago as well as for its lines; the payment-form loop below
        ' relies on it having run.
        Dim lineaVentas As String = ObtenerVentasCierreCiego()
        If numCierre > -1 Then
            parcParaCI = TextoDetalleCiego(0, "C.Inicial", "XX.XX", numCaracteresImp)
            totTicket = totTicket + parcParaCI + vbNewLine + lineaVentas
        Else
            totTicket = totTicket + lineaVentas
        End If

        totalEntrada = importeCajaInicial + totalDia + importeEntrada
        totTicket = totTicket + TextoDerecha("----------", numCaracteresImp) + vbNewLine
        totTicket = totTicket + TextoDetalleCiego(0, "Total ", "XX.XX", numCaracteresImp) + vbNewLine

        totTicket = totTicket & vbNewLine & "S A L I D A S" & vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine
        lineaGas = TextoDetalleCiego(0, "Gastos", "XX.XX", numCaracteresImp)
        lineaRet = TextoDetalleCiego(0, "Retiradas", "XX.XX", numCaracteresImp)

        totTicket = totTicket + lineaGas + vbNewLine + lineaRet + vbNewLine
        totalSalidas = importeGastos + importeRetiradas
        totTicket = totTicket + TextoDerecha("----------", numCaracteresImp) + vbNewLine
        totTicket = totTicket + TextoDetalleCiego(0, "Total ", "XX.XX", numCaracteresImp) + vbNewLine

        totTicket = totTicket + cadMenos + vbNewLine
        tGeneral = totalEntrada - totalSalidas
        totTicket = totTicket + TextoDetalleCiego(0, "T.GENERAL", "XX.XX", numCaracteresImp) + vbNewLine

        totTicket = totTicket + cadMenos + vbNewLine
        totTicket = totTicket & vbNewLine & "POR FORMAS DE PAGO" & vbNewLine
        totTicket = totTicket + cadMenos + vbNewLine

        If numCierre > -1 Then
            parcParaCI = TextoDetalleCiego(0, "C.Inicial", "XX.XX", numCaracteresImp)
            totTicket = totTicket + parcParaCI + vbNewLine
        End If

        For Each kvp In fPago

            totTicket = totTicket + TextoDetalleCiego(0, kvp.Key, "XX.XX", numCaracteresImp) + vbNewLine
        Next

        If numCierre > -1 Then
            totTicket = totTicket + cadMenos + vbNewLine
            totTicket = totTicket & vbNewLine & "CONTEO TURNO ACTUAL" & vbNewLine
            totTicket = totTicket + cadMenos + vbNewLine

            totCaja = ObtenerConteoCierreCaja()

            pgContado = TextoDetalle(0, "Contado", totCaja, numCaracteresImp, True)
            totTicket = totTicket + pgContado + vbNewLine

            retorno = TextoDetalle(0, "Dejo en caja", importeDejaEnCaja, numCaracteresImp, True)
            totTicket = totTicket + retorno + vbNewLine
        End If

        totTicket = totTicket + vbNewLine + ObtenerObservaciones()

        ListadoTextoPlano = totTicket
    End Sub
    ''' <summary>
    ''' Counted cash (recuento) of the closing. It is 0 when numCierre is -1, when no row exists, or
    ''' when the value is null.
    ''' </summary>
    Function ObtenerConteoCierreCaja() As String

        Dim tCaja As Double = 0
        If numCierre > -1 Then
            Dim cad As String = "Select 
        cierre_caja.recuento as efectivoContado,
        cierre_caja.hora 
  from cierre_caja " &
"where cierre_caja.numcierrecaja = " & numCierre
            Dim rd As DataTableReader = bd.ConsultaBD_DataTableReader(cad)
            If rd.Read Then
                tCaja = IIf(IsDBNull(rd("efectivocontado")), 0, rd("efectivocontado"))
            End If
        End If

        Return tCaja

    End Function
    ''' <summary>
    ''' Entry point for the totals-only ticket. It uses the same thread and wait-form pattern as the
    ''' daily ticket, without the e-mail step and without an opening cash parameter.
    ''' </summary>
    Public Sub VentasFormatoTicketResumido(desde As DateTime, hasta As DateTime, List_Completo As Boolean, tiendaSel As String, Optional numCierre As Long = -1, Optional terminal As Integer = -1)
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.numCierre = numCierre
        mCargarDatos.TerminalListado = terminal

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.VentasFormatoTicketResumido)
        mThreadCarga.Start()

        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()
        Dim res As Boolean = True
        Do
            res = mThreadCarga.IsAlive
            Application.DoEvents()
            If res = False Then
                frm.Cerrar()
            End If
        Loop While res = True
        Dim frmTicketPantalla As New frmTicketPantalla(mCargarDatos.ListadoTextoPlano, impTicket, secuenciacorte)
        frmTicketPantalla.ShowDialog()

    End Sub
    ''' <summary>
    ''' Totals-only worker at the full 31-character width. Opening cash is never loaded here, so
    ''' importeCajaInicial stays 0 and the income total equals ObtenerVentasResumido's sum. This
    ''' header prints the CIF before the address.
    ''' </summary>
    Private Sub VentasFormatoTicketResumido()
        Dim rd As DataTableReader
        Dim consulta As String = ""
        Dim totalTicket As String = ""
        Dim pgContado As String
        Dim pgTarjeta As String
        Dim pgOtros As String
        Dim resp As String = ""
        Dim lineaGas As String = ""
        Dim lineaRet As String = ""
        Dim lineaEntada As String = ""

        Dim importeGastos As Double = 0
        Dim importeRetiradas As Double = 0
        Dim importeCajaInicial As Double = 0
        Dim descuentoTot As Double = 0
        Dim importeEntrada As Double = 0
        Dim totalEntrada As Double = 0
        Dim totalSalidas As Double = 0
        Dim tGeneral As Double = 0
        Dim importeConteo As Double = 0
        Dim empleado As String = ""

        importeGastos = ObtenerGastos()
        importeRetiradas = ObtenerRetiradas()
        empleado = ObtenerEmpCierre()

        descuentoTot = ObtenerDescuento()
        descuentoTot = descuentoTot + ObtenerDescuentoVentasResumido()

        Dim resultado As String = Emp_Nombre + vbNewLine
        resultado = resultado + Emp_Cif + vbNewLine
        resultado = resultado + Emp_Dir + vbNewLine
        If empleado.Length > 0 Then
            resultado = resultado + "Empleado: " & empleado + vbNewLine
        End If

        resultado = resultado + vbNewLine
        resultado = resultado & "Ventas Totalizadas" & vbNewLine

        resultado = resultado + "Desde " & Desde.ToShortDateString & " - " & Hasta.ToShortDateString & vbNewLine

        resultado = resultado + vbNewLine
        resultado = resultado & "I N G R E S O S" & vbNewLine

        Dim cadMenos As String = ""
        For i = 0 To numCaracteresImp - 1
            cadMenos = cadMenos & "-"
        Next
        resultado = resultado + cadMenos + vbNewLine
        lineaEntada = ObtenerVentasResumido()
        resultado = resultado + lineaEntada

        ' Example: sales of 240 give an income total of 240, since opening cash and importeEntrada
        ' are both 0 here.
        Dim totR As Double = importeCajaInicial + totalDia + importeEntrada

        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", totR, numCaracteresImp) + vbNewLine
        resultado = resultado + vbNewLine & "S A L I D A S" & vbNewLine
        resultado = resultado + cadMenos + vbNewLine
        lineaGas = TextoDetalle(0, "Gastos", -importeGastos, numCaracteresImp)
        lineaRet = TextoDetalle(0, "Retiradas", -importeRetiradas, numCaracteresImp)
        resultado = resultado + lineaGas + vbNewLine + lineaRet + vbNewLine
        totalSalidas = importeGastos + importeRetiradas
        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", -totalSalidas, numCaracteresImp) + vbNewLine

        resultado = resultado + vbNewLine & "R E C T I F I C A D A S" & vbNewLine
        resultado = resultado + cadMenos + vbNewLine
        Dim lineaDevRef As String = ObtenerDevoluciones()
        resultado = resultado + lineaDevRef
        Dim totDevRefFP As Double = modificacionesPositivas - totalDevoluciones

        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", totDevRefFP, numCaracteresImp) + vbNewLine

        resultado = resultado + cadMenos + vbNewLine

        tGeneral = totR - totalSalidas + totDevRefFP

        ' The label is passed as nroTicket, so it lands in the 9-character centred column, which
        ' cuts TOTAL GENERAL to TOTAL GEN; the concept is a single space.
        resultado = resultado + TextoDetalle("TOTAL GENERAL", " ", tGeneral, numCaracteresImp) + vbNewLine
        resultado = resultado + cadMenos + vbNewLine
        resultado = resultado + vbNewLine + "POR FORMAS DE PAGO" & vbNewLine
        resultado = resultado + cadMenos + vbNewLine

        For Each kvp In fPago
            If kvp.Key.ToLower = "contado" Then
                resultado = resultado + TextoDetalle(0, kvp.Key, kvp.Value - importeGastos - importeRetiradas, numCaracteresImp, True) + vbNewLine
            Else
                resultado = resultado + TextoDetalle(0, kvp.Key, kvp.Value, numCaracteresImp, True) + vbNewLine
            End If
        Next

        ' Counted cash and the difference appear only for a closing, and the difference is
        ' computed against the raw Contado.
        If numCierre > -1 Then
            resultado = resultado + cadMenos + vbNewLine
            resultado = resultado + vbNewLine + "CONTEO TURNO ACTUAL" & vbNewLine
            resultado = resultado + cadMenos + vbNewLine

            importeConteo = ObtenerConteoCierreCaja()

            pgContado = TextoDetalle(0, "Contado", importeConteo, numCaracteresImp, True)
            resultado = resultado + pgContado + vbNewLine

            Dim cadDif As String = "Diferencia Contado"
            Dim dif As Double = importeConteo
            If fPago.Keys.Contains("Contado") Then
                dif -= fPago("Contado")
            End If
            dif = FormatNumber(dif, numdecimales)

            If dif > 0 Then
                resultado = resultado + cadDif + TextoDerecha("+" & dif, numCaracteresImp - cadDif.Length) + vbNewLine
            Else
                resultado = resultado + cadDif + TextoDerecha(dif, numCaracteresImp - cadDif.Length) + vbNewLine
            End If
        End If

        ' Device totals are read only when any device is registered, as in the daily ticket.
        If HayDispositivo() Then
            ObtenerImporteDispositivos()
            resultado = resultado + cadMenos + vbNewLine
            resultado = resultado & vbNewLine & "VENTAS POR DISPOSITIVOS" & vbNewLine
            resultado = resultado + cadMenos + vbNewLine

            For Each kvp In dicDispositivos
                resultado = resultado + TextoDetalle(0, kvp.Key, kvp.Value, numCaracteresImp, True) + vbNewLine
            Next
        End If
        resultado = resultado + vbNewLine + ObtenerObservaciones()

        ListadoTextoPlano = resultado
    End Sub
    ''' <summary>
    ''' Entry point for the per-employee ticket, using the same pattern as the totals-only one.
    ''' </summary>
    Public Sub VentasFormatoTicketResumidoEmpleados(desde As DateTime, hasta As DateTime, List_Completo As Boolean, tiendaSel As String, Optional numCierre As Long = -1, Optional terminal As Integer = -1)
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.numCierre = numCierre
        mCargarDatos.TerminalListado = terminal

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.VentasFormatoTicketResumidoEmpleados)
        mThreadCarga.Start()

        Dim frm As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        frm.Show()
        Dim res As Boolean = True
        Do
            res = mThreadCarga.IsAlive
            Application.DoEvents()
            If res = False Then
                frm.Cerrar()
            End If
        Loop While res = True
        Dim frmTicketPantalla As New frmTicketPantalla(mCargarDatos.ListadoTextoPlano, impTicket, secuenciacorte)
        frmTicketPantalla.ShowDialog()

    End Sub
    ''' <summary>
    ''' Per-employee worker. Waiter lines come from ObtenerVentasResumidoEmpleados, followed by a
    ''' Caja Inicial line from ObtenerCajaInicial, which is non-zero only for a single-day report.
    ''' No payment-form section is printed, although the helpers fill fPago.
    ''' </summary>
    Private Sub VentasFormatoTicketResumidoEmpleados()
        Dim rd As DataTableReader
        Dim consulta As String = ""
        Dim totalTicket As String = ""
        Dim pgContado As String
        Dim pgTarjeta As String
        Dim pgOtros As String
        Dim resp As String = ""
        Dim lineaGas As String = ""
        Dim lineaRet As String = ""
        Dim lineaEntada As String = ""
        Dim lineaCajaIni As String

        Dim importeGastos As Double = 0
        Dim importeRetiradas As Double = 0
        Dim importeCajaInicial As Double = 0
        Dim descuentoTot As Double = 0
        Dim importeEntrada As Double = 0
        Dim totalEntrada As Double = 0
        Dim totalSalidas As Double = 0
        Dim tGeneral As Double = 0
        Dim importeConteo As Double = 0
        Dim empleado As String = ""

        importeGastos = ObtenerGastos()
        importeRetiradas = ObtenerRetiradas()
        importeCajaInicial = ObtenerCajaInicial()
        empleado = ObtenerEmpCierre()

        descuentoTot = ObtenerDescuento()
        descuentoTot = descuentoTot + ObtenerDescuentoVentasResumidoEmpleados()

        ' This header starts with the closing's employee and the address; the company name and CIF
        ' are not printed. The Empleado line appears even when the name is empty.
        Dim resultado As String = "Empleado: " & empleado & vbNewLine
        resultado = resultado + Emp_Dir + vbNewLine
        resultado = resultado + vbNewLine

        resultado = resultado & "Ventas X Empleados" & vbNewLine
        resultado = resultado + "Desde " & Desde.ToShortDateString & "  Hasta " & Hasta.ToShortDateString & vbNewLine

        resultado = resultado + vbNewLine
        resultado = resultado & "I N G R E S O S" & vbNewLine
        Dim cadMenos As String = ""
        For i = 0 To numCaracteresImp - 1
            cadMenos = cadMenos & "-"
        Next
        resultado = resultado + cadMenos + vbNewLine
        lineaEntada = ObtenerVentasResumidoEmpleados()
        lineaCajaIni = TextoDetalle(0, "Caja Inicial", importeCajaInicial, numCaracteresImp)
        ' Waiter lines come first, then opening cash, and the income total adds both.
        resultado = resultado + lineaEntada + lineaCajaIni + vbNewLine

        ' Example: waiter totals of 300 and opening cash of 50 give 350.
        Dim totR As Double = importeCajaInicial + totalDia + importeEntrada
        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", totR, numCaracteresImp) + vbNewLine

        resultado = resultado + vbNewLine & "S A L I D A S" & vbNewLine
        resultado = resultado + cadMenos + vbNewLine
        lineaGas = TextoDetalle(0, "Gastos", -importeGastos, numCaracteresImp)
        lineaRet = TextoDetalle(0, "Retiradas", -importeRetiradas, numCaracteresImp)
        resultado = resultado + lineaGas + vbNewLine + lineaRet + vbNewLine
        totalSalidas = importeGastos + importeRetiradas
        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", -totalSalidas, numCaracteresImp) + vbNewLine

        resultado = resultado + vbNewLine & "R E C T I F I C A D A S" & vbNewLine
        resultado = resultado + cadMenos + vbNewLine
        Dim lineaDevRef As String = ObtenerDevoluciones()
        resultado = resultado + lineaDevRef
        Dim totDevRefFP As Double = modificacionesPositivas - totalDevoluciones

        resultado = resultado + textoDerecha("----------", numCaracteresImp) + vbNewLine
        resultado = resultado + TextoDetalle(0, "Total ", totDevRefFP, numCaracteresImp) + vbNewLine

        resultado = resultado + cadMenos + vbNewLine

        tGeneral = totR - totalSalidas + totDevRefFP

        resultado = resultado + TextoDetalle("TOTAL GENERAL", " ", tGeneral, numCaracteresImp) + vbNewLine
        resultado = resultado + cadMenos + vbNewLine

        If numCierre > -1 Then
            resultado = resultado + cadMenos + vbNewLine
            resultado = resultado + vbNewLine & "CONTEO TURNO ACTUAL" & vbNewLine
            resultado = resultado + cadMenos + vbNewLine

            importeConteo = ObtenerConteoCierreCaja()

            ' Counted cash here uses the ticket-number column layout (esFPago False), unlike the
            ' other workers.
            pgContado = TextoDetalle(0, "Contado", importeConteo, numCaracteresImp)
            resultado = resultado + pgContado + vbNewLine
        End If

        resultado = resultado + vbNewLine + ObtenerObservaciones()

        ListadoTextoPlano = resultado
    End Sub

    ''' <summary>
    ''' Cuts the text to numCaracteres, then adds one space on each side per round of (numCaracteres
    ''' − length) \ 2. Example: "125" at width 9 gets three spaces on each side and fills 9 columns.
    ''' "12" also gets three per side and comes out at 8, so an odd gap leaves the result one short.
    ''' </summary>
    Private Function TextoCentro(texto As String, numCaracteres As Integer) As String
        Dim resp As String = ""
        Dim tam As Integer = texto.Length
        If tam > numCaracteres Then
            Dim resta As Integer = tam - numCaracteres
            resp = texto.Remove(numCaracteres, resta)
        Else
            resp = texto
        End If
        tam = (numCaracteres - resp.Length) \ 2
        For i = 1 To tam
            resp = " " + resp + " "
        Next
        Return resp
    End Function
    ''' <summary>
    ''' Right-aligns in numCaracteres columns. Shorter text is left-padded with spaces; longer text
    ''' keeps only its last numCaracteres characters, so "1234567" at width 5 gives "34567".
    ''' numCaracteres must not be negative, because Substring then throws; 0 returns an empty
    ''' string.
    ''' </summary>
    Private Function textoDerecha(texto As String, numCaracteres As Integer) As String
        Dim resp As String = ""
        If texto.Length >= numCaracteres Then
            Dim ini As Integer = texto.Length - numCaracteres
            resp = texto.Substring(ini)
        Else
            If texto.Length < numCaracteres Then
                resp = texto
                Do While resp.Length < numCaracteres
                    resp = " " + resp
                Loop
            End If
        End If
        Return resp
    End Function
    ''' <summary>
    ''' Builds one ticket row. It starts with either the concept cut to 18 characters (payment-form
    ''' rows) or a centred 9-column ticket number, shown blank for 0, followed by the concept. The
    ''' amount, formatted to numdecimales, is right-aligned in the remaining width. Example at 29
    ''' columns: ticket 125, "F - Venta" and 12.5 take 9 + 9 characters, then "12.50" padded to 11.
    ''' </summary>
    Private Function TextoDetalle(nroTicket As String, concepto As String, importe As Double, numCaracteres As Integer, Optional esFPago As Boolean = False) As String
        Dim resp As String
        If esFPago Then
            If concepto.Length > 18 Then
                concepto = concepto.Substring(0, 18)
            End If
            ' resp is still Nothing at this point; VB concatenation treats it as empty.
            resp = resp + concepto
        Else

            resp = TextoCentro(IIf(nroTicket = "0", " ", nroTicket), 9)
            resp = resp + concepto
        End If
        ' resto is taken from the actual prefix length, so a TextoCentro result that is one column
        ' short is absorbed by the amount column.
        Dim resto As Integer = numCaracteres - resp.Length
        resp = resp + textoDerecha(FormatNumber(importe, numdecimales), resto)
        Return resp
    End Function
    ''' <summary>
    ''' Same row layout as TextoDetalle for blind tickets. The amount is passed as text (XX.XX), and
    ''' there is no payment-form mode.
    ''' </summary>
    Private Function TextoDetalleCiego(nroTicket As String, concepto As String, importe As String, numCaracteres As Integer) As String
        Dim resp As String
        resp = TextoCentro(IIf(nroTicket = "0", " ", nroTicket), 9)
        resp = resp + concepto
        Dim resto As Integer = numCaracteres - resp.Length
        resp = resp + textoDerecha(importe, resto)
        Return resp
    End Function
    ''' <summary>
    ''' Concept at the left and amount right-aligned in the remaining width, with no ticket column;
    ''' used for the one-line-per-waiter rows.
    ''' </summary>
    Private Function TextoDetalle2(concepto As String, importe As Double, numCaracteres As Integer) As String
        Dim resp As String
        resp = concepto
        Dim resto As Integer = numCaracteres - resp.Length
        resp = resp + textoDerecha(FormatNumber(importe, numdecimales), resto)
        Return resp
    End Function

    ''' <summary>
    ''' Splits text into lines ending in a hyphen. Example: width 5 and "abcdefghij" give "abcd-"
    ''' and then "efghij", each on its own line. The last piece is taken from pos − 1, so it can be
    ''' one character wider than the width.
    ''' </summary>
    Private Function CorteTexto(numCaracteres As Integer, texto As String) As String
        'Corta la cadena 'texto' en un numero de caracteres menor numCaracteres
        Dim resp As String = ""
        Dim pos As Integer = 1
        If texto.Length > 0 Then
            ' A leading line feed is dropped, because splitting CRLF text on CR leaves one at the
            ' start of every later piece.
            If Asc(texto(0)) = 10 Then texto = texto.Substring(1)
            If texto.Length > numCaracteres Then
                'corte con espacio
                resp = resp + Mid(texto, pos, numCaracteres - 1) + "-" + vbNewLine
                pos = numCaracteres
                Do While pos < texto.Length
                    If texto.Substring(pos).Length > numCaracteres Then
                        resp = resp + Mid(texto, pos, numCaracteres - 1) + "-" + vbNewLine
                        pos = pos + numCaracteres - 1
                    Else
                        resp = resp + texto.Substring(pos - 1) + vbNewLine
                        pos = texto.Length
                    End If
                Loop
            Else
                resp = resp + texto + vbNewLine
            End If
        End If


        Return resp
    End Function

    ''' <summary>
    ''' Text containing CRLF is split on CR and each piece is cut by CorteTexto. Single-paragraph
    ''' text is cut and then followed by an extra blank line.
    ''' </summary>
    Private Function CortarTextoLargo(numcaracteres As Integer, texto As String) As String
        Dim resp As String = ""
        If texto.Contains(vbNewLine) Then   'Varios párrafos
            Dim lineas() As String = texto.Split(vbCr)
            For Each item In lineas
                resp += CorteTexto(numcaracteres, item)
            Next
        Else    'Un solo párrafo
            resp = resp + CorteTexto(numcaracteres, texto) + vbNewLine

        End If



        Return resp
    End Function

End Class
