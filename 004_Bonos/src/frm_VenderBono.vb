' A form for selling a bono: it loads a service or product, a client, dates, payment methods,
' employee panels and print data, then works with a Caja.Venta sale object. One constructor starts
' a new sale from an item code and a client code. The other loads an existing bono by number and
' sets _imprimirTicket. On Load, the form sets up the sale and the electronic-invoicing state,
' then PantallaInicial runs the loaders in a fixed order. When _imprimirTicket is False,
' PantallaInicial also reads the item, sets the dates and may open a client search.
Imports System.Data.SqlClient
Imports Utilidades
Imports Utilidades.ficheros
Imports Utilidades.cadenas
Imports Utilidades.TratarNumeros
Imports FacturacionElectronicaPV.FuncionesComunes
Imports FacturacionElectronicaPV
Imports App


Partial Public Class frm_VenderBono

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Initial values are read from ResourceBlob at fixed offsets, and each flag is true when its
    ''' Int32 is not zero.
    ''' </summary>
    Dim _cargandoDatos As Boolean = ResourceBlob.ReadInt32(11192) <> 0
    Dim _modoEdicion As Boolean = ResourceBlob.ReadInt32(11196) <> 0
    Dim _decimalDigits As Integer = ResourceBlob.ReadInt32(11200)
    Dim _migracion As Boolean = ResourceBlob.ReadInt32(11204) <> 0
    Dim _tienda As String = ""
    Dim _idCliente As Integer = ResourceBlob.ReadInt32(11208)
    Dim _textoFormaPago As String = ""
    Dim _baseAmount As Double = ResourceBlob.ReadDouble(11212)
    Dim _taxRate As Double = ResourceBlob.ReadDouble(11220)
    Dim _cardFieldActive As Boolean = ResourceBlob.ReadInt32(11228) <> 0
    Dim _cashFieldActive As Boolean = ResourceBlob.ReadInt32(11232) <> 0
    Dim _giftCardNumber As Integer = ResourceBlob.ReadInt32(11236)
    Dim _displayText As String = ""
    Dim _imprimirTicket As Boolean = False
    Dim _descripcionBono As String = ""
    Dim _numeroSesiones As Integer = ResourceBlob.ReadInt32(11244)
    Dim _nombreCliente As String = ""
    Dim _textoFecha As String = ""
    Dim _idFactura As Integer = ResourceBlob.ReadInt32(11248)
    Dim _precioServicio As Double = ResourceBlob.ReadDouble(11252)
    Dim _giftCardAmount As Double = ResourceBlob.ReadDouble(11260)
    Dim _changeAmount As Double = ResourceBlob.ReadDouble(11268)
    Dim _amountBeforeCard As Double = ResourceBlob.ReadDouble(11276)
    Dim _importeDeuda As Double = ResourceBlob.ReadDouble(11284)
    Dim _idVenta As Integer = ResourceBlob.ReadInt32(11292)
    ''' <summary>
    ''' The colour key joins the assembly name, a backslash and the form's full type name.
    ''' </summary>
    Dim _colorScheme As Utilidades.Colorear = New Colorear(gConexionBD, gColorFondo, gColorFondoCabeceras, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "\" & Me.GetType().ToString)
    Dim _database As ConexionBD = New ConexionBD(gConexionBD)

    Private Sub CloseForm(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The item and client codes are stored in the Tag of their text boxes and set only after
    ''' lanzarPrincipal. CargarDatosItem later reads txtServicio.Tag, and PantallaInicial checks
    ''' whether txtCliente.Tag is -1.
    ''' </summary>
    Public Sub New(ByVal ptipoVenta As String, ByVal codItem As Long, ByVal codCliente As Long, ByVal nombreCliente As String)

        lanzarPrincipal()
        Me.txtServicio.Tag = codItem
        Me.txtCliente.Tag = codCliente
        Me.txtCliente.Text = nombreCliente
        _billingMode = ptipoVenta
    End Sub

    ''' <summary>
    ''' LoadBonoData runs here, before the Load event. Setting _imprimirTicket makes PantallaInicial
    ''' skip item loading, the date defaults and the client search.
    ''' </summary>
    Public Sub New(ByVal ptipoVenta As String, ByVal numeroBono As Long)

        lanzarPrincipal()
        _billingMode = ptipoVenta
        _imprimirTicket = True
        LoadBonoData(numeroBono)

    End Sub

    ''' <summary>
    ''' The result starts from one ResourceBlob default and is replaced by the first row's column. A
    ''' null column gives a second default. PantallaInicial stores the result in _indiceZoom.
    ''' </summary>
    Public Function obtenerDiasCadValeDescuento() As Integer
        Dim dias As Integer = ResourceBlob.ReadInt32(6996)
        Dim Miregistro As DataTableReader

        Miregistro = _database.ConsultaBD_DataTableReader(StringTable.GetString(33878))
        If Miregistro.Read Then
            dias = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(34032))), ResourceBlob.ReadInt32(7000), Miregistro.Item(StringTable.GetString(34032)))
        End If
        Miregistro.Close()
        Return dias
    End Function

    Public Sub CargarDatosImpresion()
        Dim Miregistro As DataTableReader

        ' The query text is built by placing gPuesto between two stored fragments. Only the first
        ' row is used.
        Miregistro = _database.ConsultaBD_DataTableReader(StringTable.GetString(26310) & gPuesto & StringTable.GetString(21488))
        If Miregistro.Read Then
            ' Null description, client name and date columns become empty strings, so the print
            ' fields never hold DBNull.
            _descripcionBono = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(26784))), "", Miregistro.Item(StringTable.GetString(26784)))
            _numeroSesiones = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(26803))), StringTable.GetString(26830), Miregistro.Item(StringTable.GetString(26803)))
            _nombreCliente = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(26835))), "", Miregistro.Item(StringTable.GetString(26835)))
            _textoFecha = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(26866))), "", Miregistro.Item(StringTable.GetString(26866)))
        End If
    End Sub

    ''' <summary>
    ''' The defaults are reset first, so a missing row keeps them. A null or empty value and each of
    ''' the two matched values set their own mode. Only the two matched values load a shop, and any
    ''' other value keeps the reset defaults.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        Dim Miregistro As DataTableReader

        _tienda = ""
        _migracion = ResourceBlob.ReadInt32(7004) <> 0
        Miregistro = _database.ConsultaBD_DataTableReader(StringTable.GetString(5614))
        If Miregistro.Read Then
            If IsDBNull(Miregistro.Item(StringTable.GetString(5707))) Then
                _migracion = ResourceBlob.ReadInt32(7008) <> 0
                _tienda = ""
            Else
                If Miregistro.Item(StringTable.GetString(5707)) = "" Then
                    _migracion = ResourceBlob.ReadInt32(7016) <> 0
                    _tienda = ""
                End If
                If Miregistro.Item(StringTable.GetString(5707)) = StringTable.GetString(5730) Then
                    _migracion = ResourceBlob.ReadInt32(7024) <> 0
                    ' Concatenating with "" turns a null shop column into an empty string, so no
                    ' DBNull conversion is needed.
                    _tienda = Miregistro.Item(StringTable.GetString(5733)) & ""
                End If
                If Miregistro.Item(StringTable.GetString(5707)) = StringTable.GetString(5758) Then
                    _migracion = ResourceBlob.ReadInt32(7032) <> 0
                    _tienda = Miregistro.Item(StringTable.GetString(5733)) & ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each time the form is activated, focus moves to the sessions box. The result of Focus is
    ''' ignored.
    ''' </summary>
    Private Sub FocusNumSessions(sender As Object, e As EventArgs) Handles Me.Activated

        If txtNumSesiones.Focus() Then
        End If
    End Sub
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The list and the sale object are created before PantallaInicial runs, because that
        ' method fills the list through MeterCajerosLista.
        ListaCajeros = New List(Of AppServices.AppliedVoucher)
        _sale = New Caja.Venta(_database)

        Dim miConexionNet As FacturacionElectronicaPV.ConexionNet = New FacturacionElectronicaPV.ConexionNet(_database._conexion)
        ActivarTicketBai = TieneActivadoTicketbai(miConexionNet)
        ' Pending TicketBai sends are counted only when TicketBai is active, and only after its
        ' data has been loaded.
        If ActivarTicketBai Then
            CargarDatosTicketBai(miConexionNet)
            TicketBaiPendientes = EnviosPendientesTicketBai(miConexionNet)
        End If
        ActivarVeriFactu = TieneActivadoVeriFactu(miConexionNet)
        If ActivarVeriFactu = True Then
            CargarDatosVeriFactu(miConexionNet)
        End If
        PantallaInicial()

    End Sub
    Public Sub PantallaInicial()
        ' frEmpleados is placed at frHijo's position, so both panels occupy the same spot.
        frEmpleados.Location = frHijo.Location
        CargarDatosMigracion()
        CargarDatosIniciales()
        LoadPaymentMethods()
        LoadEmployeePanels()
        CargarDatosImpresion()
        MeterCajerosLista(_database)
        _indiceZoom = obtenerDiasCadValeDescuento()
        Me.lblNomFPago.Text = ""
        ' This is the new-sale path. A bono loaded through the numeric constructor keeps the
        ' values LoadBonoData set.
        If _imprimirTicket = False Then
            CargarDatosItem()
            _currentDate = Date.Now
            Me.txtFecha.Text = _currentDate.ToShortDateString()
            ' The end date defaults to exactly one year after now.
            dtpFechaHasta.Value = Date.Now.AddYears(1)
            ' A client Tag of -1 means no client was passed in, so the user must pick one or the
            ' form closes.
            If Me.txtCliente.Tag = -1 Then
                BuscarCliente()
            End If
        End If
        MeterControlesEnLista(Me.Frame4)


        Me.lblNomFPago.Text = ""
    End Sub

    Public Sub BuscarCliente()
        Dim miCliente As Buscar.Clientes = New Buscar.Clientes()
        Dim result As String
        Dim listacod As String
        Dim codigo As String

        result = miCliente.Buscar(gConexionBD)
        ' The search returns "nada" when nothing was chosen. Otherwise it returns comma-separated
        ' fields, and the second field is the client code: for "5,123", codigo is "123".
        If result <> "nada" Then
            codigo = Split(result, ",")(1)
            listacod = Split(result, ",")(0)
            txtCliente.Text = obtenernombreCliente(codigo)
            txtCliente.Tag = codigo
        Else
            ' Without a client the sale cannot go on, so the form closes.
            Me.Close()
        End If
    End Sub

    Public Function obtenernombreCliente(codigo As Long) As String
        ' When no row matches, the name stays "sin cliente". Otherwise it is two columns joined
        ' with one space.
        Dim resultado As String = "sin cliente"
        Dim Miregistro As DataTableReader

        Miregistro = _database.ConsultaBD_DataTableReader(StringTable.GetString(6805) & codigo)
        If Miregistro.Read Then
            resultado = Miregistro.Item(StringTable.GetString(4856)) & " " & Miregistro.Item(StringTable.GetString(6912))
        End If
        Return resultado

    End Function

    Public Sub CargarDatosItem()
        Dim Miregistro As DataTableReader
        Dim cadenaSQL As String
        Dim tipo As String
        ' The name is cleared first, so a code with no matching row leaves the box empty.
        Me.txtServicio.Text = ""

        tipo = _billingMode

        ' The query includes the billing mode and the item code taken from txtServicio.Tag, so the
        ' same form reads whichever item type _billingMode names.
        cadenaSQL = StringTable.GetString(34043) & tipo & StringTable.GetString(34104) & txtServicio.Tag
        Miregistro = _database.ConsultaBD_DataTableReader(cadenaSQL)
        If Miregistro.Read Then
            Me.txtServicio.Text = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(4856))), "", Miregistro.Item(StringTable.GetString(4856)))

            ' A null base amount becomes 0. A null tax rate becomes 1, which is a neutral value if
            ' the rate is used as a multiplier.
            _baseAmount = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(4585))), 0, Miregistro.Item(StringTable.GetString(4585)))
            _taxRate = IIf(IsDBNull(Miregistro.Item(StringTable.GetString(34137))), 1, Miregistro.Item(StringTable.GetString(34137)))
        End If
    End Sub

End Class
