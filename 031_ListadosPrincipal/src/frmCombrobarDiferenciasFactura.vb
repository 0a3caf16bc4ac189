' Checks stored invoice headers against the sums of their detail lines within a date range, and
' lists every invoice whose net, tax or total disagrees. Both constructors fill the shared
' Principal fields (connection, terminal, language), open the reports database and derive the
' program type from the database name. Both then call lanzarPrincipal, which builds, colours,
' scales and translates the form. Loading the form runs ComprobarFacturas. The Instance property
' keeps a single live copy of the form.
Imports UtilidadesNet
Public Class frmCombrobarDiferenciasFactura
    Private anchoOrigen As Double
    Private altoOrigen As Double
    Dim fechaDesde As Date
    Dim fechaHasta As Date
    ''' <summary>
    ''' The date range is stored here because the Load handler reads it later; the shared Principal
    ''' fields are overwritten for the whole program.
    ''' </summary>
    Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, idiomaTrad As String, _fechaDesde As Date, _fechaHasta As Date)
        MyBase.New()
        Principal.con = conexion
        bd = New ConexionNet(Principal.con)
        Principal.disco_num = disco
        Principal.procesador = proc
        Principal.tam = New RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
        Principal.idioma = idiomaTrad
        ' The terminal id is disk followed by processor, so "C" and "12" give "C12".
        Principal.Idterminal = Principal.disco_num & Principal.procesador

        fechaDesde = _fechaDesde
        fechaHasta = _fechaHasta

        ' tipo_programa must be set before lanzarPrincipal, which reads it to choose modoCaja.
        AbroConexionInformes()
        Principal.tipo_programa = obtenerNombreBD()
        lanzarPrincipal()
    End Sub
    Public Sub New()
        MyBase.New()
        ' ObtenerDisco_Procesador opens and closes its own connection to Informes.accdb, so it can
        ' run before AbroConexionInformes.
        ObtenerDisco_Procesador(Principal.disco_num, Principal.procesador)
        bd = ConexionNet.AbrirConexion()
        Principal.con = bd._conexion
        Principal.tam = New RedimensionarNet(Principal.con, Principal.disco_num, Principal.procesador)
        Principal.Idterminal = Principal.disco_num & Principal.procesador
        AbroConexionInformes()
        Principal.tipo_programa = obtenerNombreBD()
        Principal.idioma = "Castellano"
        ' Language stays Castellano when opciones has no row or the value is null.
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader("Select idioma from opciones")
        If dr.Read Then
            Principal.idioma = IIf(IsDBNull(dr.Item("idioma")), "Castellano", dr.Item("idioma"))
        End If
        lanzarPrincipal()
    End Sub
    Private Shared singleInstance As frmCombrobarDiferenciasFactura
    Private bd As ConexionNet

    Public Shared ReadOnly Property Instance(conexion As OleDb.OleDbConnection, disco As String, proc As String, idiomaTrad As String, _fechaDesde As Date, _fechaHasta As Date) As frmCombrobarDiferenciasFactura
        Get
            ' A form is built only when none exists or the last one was disposed; otherwise the
            ' open form is activated and the new arguments, dates included, are ignored.
            If singleInstance Is Nothing OrElse singleInstance.IsDisposed Then
                singleInstance = New frmCombrobarDiferenciasFactura(conexion, disco, proc, idiomaTrad, _fechaDesde, _fechaHasta)
            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property
    Public Sub lanzarPrincipal()
        InitializeComponent()

        Principal.col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString)
        Principal.col.ColorearFormulario(Me)

        ' Reads the design dimensions and scales the form from them, then keeps the scaled size as
        ' the new reference for later resizing.
        Principal.tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, False)
        anchoOrigen = Me.Width
        altoOrigen = Me.Height

        CargarIdiomasNeteleccionado()

        Principal.colorletralabel = Principal.col.Obtenercolorletra
        Principal.colorMarcoBoton = Principal.col.ObtenerColor_MarcoBoton

        ' obtenerNombreBD returns upper case, so a name such as "BARFASTFOOD" gives modoCaja 1 and
        ' anything else gives 0.
        Dim esFastFood As Boolean = Principal.tipo_programa.Contains("FASTFOOD")
        If esFastFood Then
            Principal.modoCaja = 1
        Else
            Principal.modoCaja = 0
        End If
    End Sub
    Private Sub CargarIdiomasNeteleccionado()
        'cargando el diccionario
        If Not Principal.idioma = "Castellano" Then
            Principal.traductor = New IdiomasNet
            Principal.traductor.TraducirFormulario(Principal.con, Me)
        End If
    End Sub
    Sub AbroConexionInformes()
        Dim strConn As String
        strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"
        ' Reuses the shared reports connection while it is open; otherwise replaces it with a
        ' fresh one.
        If Principal.conexionInformes Is Nothing OrElse Principal.conexionInformes.State <> ConnectionState.Open Then
            Principal.conexionInformes = New System.Data.OleDb.OleDbConnection(strConn)
            Principal.conexionInformes.Open()
        End If
    End Sub
    Function obtenerNombreBD() As String
        obtenerNombreBD = ""
        ' The file name up to its first dot, so "C:\datos\Tienda.mdb" gives "Tienda".
        obtenerNombreBD = Split(System.IO.Path.GetFileName(Principal.con.DataSource), ".")(0)

        ' Server-style connection strings (containing tcp: or server) use the Database property
        ' instead; either result is then upper-cased, e.g. "TIENDA".
        If LCase(Principal.con.ConnectionString).Contains("tcp:") Or LCase(Principal.con.ConnectionString).Contains("server") Then
            obtenerNombreBD = Principal.con.Database
        End If
        obtenerNombreBD = UCase(obtenerNombreBD)
    End Function

    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim strConn As String
        strConn = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\Informes.accdb"
        Dim conn As System.Data.OleDb.OleDbConnection
        conn = New System.Data.OleDb.OleDbConnection(strConn)
        conn.Open()
        Try
            Dim bd As New ConexionNet(conn)
            Dim dr As DataTableReader
            ' Only the first row is read (list2 as disk, list1 as processor); with no rows both
            ' stay empty. The Finally block closes the connection even if the query throws.
            dr = bd.ConsultaBD_DataTableReader("select * from listadostemporal")
            If dr.Read Then
                disco = dr.Item("list2")
                procesador = dr.Item("list1")
            End If
        Finally
            conn.Close()
        End Try
    End Sub

    Private Sub frmCombrobarDiferenciasFactura_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComprobarFacturas()
    End Sub
    ''' <summary>
    ''' Maps Nothing and DBNull to 0, so a missing sum counts as zero rather than failing.
    ''' </summary>
    Private Function NzDec(obj As Object) As Decimal
        If obj Is Nothing OrElse obj Is DBNull.Value Then Return 0D
        Return Convert.ToDecimal(obj)
    End Function

    Public Sub ComprobarFacturas()
        gridDetalles.Rows.Clear()
        ' Detail rows marked borrar are left out of the sums. The inner join drops invoices with
        ' no remaining detail lines. Dates are written MM/dd/yyyy inside # literals, the order
        ' Access expects, and BETWEEN includes both ends.
        Dim sqlQuery As String =
          "SELECT " &
          "   cf.numero AS num_factura, " &
          "   cf.Fechaventa, " &
          "   cf.impuestoincluido, " &
          "   cf.total AS totalCab, " &
          "   cf.impuesto AS ImpuestoCab, " &
          "   s.SumaPrecio AS precio, " &
          "   s.SumaRecargo AS recargo, " &
          "   s.SumaImpuesto AS impuesto, " &
          "   s.SumaDescuento AS descuento " &
          "FROM (Cabecera_Factura AS cf " &
          "      INNER JOIN ( " &
          "         SELECT df.num_factura, " &
          "                 SUM(df.precio)    AS SumaPrecio, " &
          "                 SUM(df.recargo)   AS SumaRecargo, " &
          "                 SUM(df.impuesto)  AS SumaImpuesto, " &
          "                 SUM(df.descuento) AS SumaDescuento " &
          "          FROM Detalle_Factura AS df " &
          "          WHERE df.borrar = False " &
          "          GROUP BY df.num_factura " &
          "     ) AS s " &
          "      ON cf.numero = s.num_factura) " &
          "WHERE cf.Fechaventa BETWEEN #" + fechaDesde.ToString("MM/dd/yyyy") + "# AND #" + fechaHasta.ToString("MM/dd/yyyy") + "# " &
          "ORDER BY cf.numero;"

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sqlQuery)

        Do While dr.Read()
            ' CStr fails if a header number is null.
            Dim numfactura As String = CStr(dr("num_factura"))

            Dim precio As Decimal = NzDec(dr("precio"))
            Dim recargo As Decimal = NzDec(dr("recargo"))
            Dim impuesto As Decimal = NzDec(dr("impuesto"))
            Dim descuento As Decimal = NzDec(dr("descuento"))
            ' Example: precio 100, descuento 10 and recargo 5 give total 95; with impuesto 15,
            ' neto is 80.
            Dim total As Decimal = precio - descuento + recargo
            Dim neto As Decimal = total - impuesto

            Dim total_cab As Decimal = NzDec(dr("totalCab"))
            Dim impuesto_cab As Decimal = NzDec(dr("ImpuestoCab"))
            ' The header stores only total and tax, so its net is derived the same way the detail
            ' net is.
            Dim neto_cab As Decimal = total_cab - impuesto_cab

            ' Tolerancias
            Dim difNeto As Boolean = Math.Abs(neto - neto_cab) > 0.001D
            ' Any gap above 0.001 is flagged, e.g. detail total 95 against header 95.01.
            Dim difImp As Boolean = Math.Abs(impuesto - impuesto_cab) > 0.001D
            Dim difTotal As Boolean = Math.Abs(total - total_cab) > 0.001D

            If difNeto OrElse difImp OrElse difTotal Then
                Dim fila As Integer
                ' Rows.Add returns the index of the new row, which is used to fill that row by
                ' column name.
                fila = gridDetalles.Rows.Add()
                With gridDetalles.Rows(fila)
                    .Cells("numfactura").Value = numfactura
                    .Cells("neto").Value = neto
                    .Cells("impuesto").Value = impuesto
                    .Cells("total").Value = total
                    .Cells("neto_cab").Value = neto_cab
                    .Cells("impuesto_cab").Value = impuesto_cab
                    .Cells("total_cab").Value = total_cab
                    .Cells("fecha").Value = dr("fechaventa")
                    ' Every listed row is a mismatch, so every listed row is highlighted.
                    .DefaultCellStyle.BackColor = Color.Coral

                End With
            End If
        Loop

        ' The reader is closed only after the loop finishes normally.
        dr.Close()
    End Sub

End Class
