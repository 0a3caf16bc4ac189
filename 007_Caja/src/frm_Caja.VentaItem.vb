' Adds one item at a time to the current sale on the till form. Venta runs a chain of checks and,
' only when all pass, opens the sale if needed and posts the line: the lot match when a credited
' sale is active, the seller list, the item limit, the customer requirement and voucher
' consumption. SelectCustomer and MostrarNuevoCliente pick or create a customer and load it
' through LoadCustomer, which sets the txtnomCliente.Tag value that later checks compare with 0.
' ShowCustomerBonus can change the payment mode for a single line. After posting, the counters are
' recomputed from the rows of grid_Detalles.
Imports App
Imports FacturacionElectronicaPV


Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one unit of the item in valor (read as a ItemRecord) to the sale, after the lot,
    ''' seller, limit, voucher and customer checks. Any failed check drops the item, and focus
    ''' always returns to the customer box.
    ''' </summary>
    Public Sub Venta(ByVal valor)
        Me.fr_UltimaVenta.Visible = True
        Dim Continuar As Boolean = True
        ' The item must already appear in the closed sale numbered CreditedSaleNumber; otherwise
        ' Continuar is cleared and every later step is skipped except the final focus change.
        If AppGlobals.CreditedSaleNumber > 1 Then 'Hay varios lotes para vender
            If AppGlobals.CurrentSale.TieneEsteItemEnVentaCerrada(AppGlobals.Database, AppGlobals.CreditedSaleNumber, valor, AppGlobals.SaleMode) Then
                Continuar = True
            Else
                Continuar = False
                MsgBox("¡Este producto pertenece a un lote diferente al activo!", MsgBoxStyle.Information, ObjectHolder.Instance)
            End If
        End If
        If Continuar = True Then
            ' An empty list ends the attempt without any message.
            Dim ListaModificadores As List(Of Object) = BuildSellerList(valor)

            If ListaModificadores.Count > 0 Then
                ' The item limit and the AutoPrint customer prompt are checked only for the first
                ' line of a sale; later lines go straight to the payment checks.
                If AppGlobals.CurrentSaleNumber = 1 Then
                    If _utilities.ComprobarLimiteItems(MiParametro.MisClientes, dtpFechaVenta.Value) Then
                        ' With AutoPrint on and no customer loaded (Tag 0), a customer must be
                        ' chosen; cancelling the search makes SelectCustomer return False and the
                        ' item is dropped.
                        If (AppGlobals.CurrentSaleNumber = 1) And ((AppGlobals.AutoPrint = True) And (txtnomCliente.Tag = 0)) Then
                            Continuar = SelectCustomer()
                        Else
                            Continuar = True
                        End If
                    Else
                        Continuar = False
                        ' The limit warning is modal, and the item is not added whatever the user
                        ' does in it.
                        Dim aviso As New Avisos.frmAvisoLimite(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix, MiParametro.MisClientes)
                        aviso.ShowDialog()
                    End If
                End If

                If Continuar Then

                    ' FormaPago changes only for this line; AppGlobals.SaleMode itself is left as
                    ' it is.
                    Dim FormaPago As String = AppGlobals.SaleMode

                    If ShowCustomerBonus(valor) Then

                        ' For example, EFECTIVO with an accepted voucher posts the line as
                        ' SERVICIO and PREGUNTAR posts it as BARRA; every other mode keeps its
                        ' value.
                        Select Case AppGlobals.SaleMode
                            Case "EFECTIVO"
                                FormaPago = "SERVICIO"
                            Case "PREGUNTAR"
                                FormaPago = "BARRA"
                        End Select

                    End If

                    ' A voucher turns PREGUNTAR into BARRA first, so a voucher line skips this
                    ' prompt; TPV without a customer always asks for one.
                    If ((FormaPago = "PREGUNTAR") Or (FormaPago = "TPV")) And (txtnomCliente.Tag = 0) Then
                        Continuar = SelectCustomer()
                    End If

                    If Continuar Then

                        Dim Cantidad As Integer = 1
                        ' While a credited sale is active the quantity is -1, so the line takes
                        ' one unit off instead of adding one.
                        If AppGlobals.CreditedSaleNumber > 1 Then Cantidad = -Cantidad

                        If AppGlobals.CurrentSaleNumber = 1 Then

                            ' lbl_Empleado.Tag must hold a PersonRecord, or the cast fails
                            ' before the sale opens.
                            Dim DatosClienteEmpleado As AppGlobals.PersonRecord = CType(lbl_Empleado.Tag, AppGlobals.PersonRecord)

                            ' The sale header is opened only on the first line, using the customer
                            ' id from txtnomCliente.Tag and the employee name and code from
                            ' lbl_Empleado.
                            AppGlobals.CurrentSale.AbrirNuevaVenta(AppGlobals.Database, CLng(txtnomCliente.Tag), lbl_Empleado.Text, DatosClienteEmpleado.Code)

                        End If
                        AppGlobals.CurrentSale.VentaItem(AppGlobals.Database, valor, ListaModificadores, Cantidad, grid_Detalles, CajaText_Pago, FormaPago)

                        If AppGlobals.ViewerConnected Then
                            Dim itemVenta As AppGlobals.ItemRecord = CType(valor, AppGlobals.ItemRecord)
                            ' The price is shown with DecimalPlaces decimals, a leading zero,
                            ' digit grouping and a minus sign rather than parentheses for
                            ' negatives.
                            AppGlobals.Viewer.MostrarTexto(AppGlobals.ViewerFirstLine, itemVenta.Name, FormatNumber(itemVenta.Price, AppGlobals.DecimalPlaces, TriState.True, TriState.False, TriState.True))
                        End If
                        Dim lin As AppGlobals.ItemRecord = CType(valor, AppGlobals.ItemRecord)

                        txtnombre_item.Text = lin.Name
                        ' The counters are read back from the grid after VentaItem has updated it.
                        ' For example, two rows for the same code with cant 2 and -1 show 1.
                        txtCantidad_item.Text = CStr(SumItemQuantity(lin, grid_Detalles))
                        txtTotalArticulos.Text = CStr(SumAllQuantities())

                    End If

                End If
            End If
        End If
        txtnomCliente.Focus()
    End Sub

    ''' <summary>
    ''' Adds up the cant cell of every row whose id cell equals the item's Code, using VB's loose
    ''' comparison between the cell object and the string; with no matching row the result stays 0.
    ''' </summary>
    Private Function SumItemQuantity(ByVal elitem As AppGlobals.ItemRecord, ByVal elgrid As DataGridView) As Double

        SumItemQuantity = 0.0
        Dim Producto_Id As String = ""
        Producto_Id = elitem.Code
        For Each fila As DataGridViewRow In elgrid.Rows
            If fila.Cells("id").Value = Producto_Id Then
                SumItemQuantity += CDbl(fila.Cells("cant").Value)
            End If
        Next
    End Function

    ''' <summary>
    ''' Sums the cant column over all rows, so negative return lines lower the total.
    ''' </summary>
    Private Function SumAllQuantities() As Double
        SumAllQuantities = 0.0
        For Each fila As DataGridViewRow In grid_Detalles.Rows
            SumAllQuantities += CDbl(fila.Cells("cant").Value)
        Next
    End Function

    ''' <summary>
    ''' Handles three search outcomes: cancel returns False, a new-customer request goes through
    ''' MostrarNuevoCliente, and any other value is split on the S(7011) separator and loaded by its
    ''' first part.
    ''' </summary>
    Private Function SelectCustomer() As Boolean

        Dim conResultado As Boolean = False

        Dim buscador As New Buscar.Clientes
        Dim elValor As String = buscador.Buscar(AppGlobals.Connection)
        If elValor = Valores.Cancelado Then
            conResultado = False
        ElseIf elValor = Valores.NuevoCliente Then
            conResultado = MostrarNuevoCliente()
        Else
            ' CLng needs this first part to be numeric, or an exception is raised before any
            ' customer is loaded.
            Dim IdCliente As String = Split(elValor, S(7011))(0)
            Dim NomCliente As String = Split(elValor, S(7011))(1)
            LoadCustomer(CLng(IdCliente))
            conResultado = True
        End If
        Return conResultado

    End Function

    Public Function MostrarNuevoCliente() As Boolean
        Dim conResultado As Boolean = False
        ' difancho is half the gap between outer and client width. For example, Width 1040 and
        ' ClientSize.Width 1024 give 8. It is added to both X and Y to place the dialog over the
        ' area right of fr_SeparacionV and below fr_SeparacionH1, with 77 more pixels down.
        Dim difancho As Integer = CInt((Me.Width - Me.ClientSize.Width) / 2)

        Dim mipos As New System.Drawing.Point
        mipos.X = difancho + ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width
        mipos.Y = difancho + ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + 77
        Dim mitamaño As New System.Drawing.Size  'constructor para establecer tamaño del form
        ' The size covers the rest of ChildPanel to the right of the vertical separator and below
        ' the horizontal one.
        mitamaño.Width = ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width)
        mitamaño.Height = ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height)

        ' The employee record stored in lbl_Empleado.Tag supplies the code and a "name de unit"
        ' caption for the new-customer form.
        Dim datos As AppGlobals.PersonRecord = CType(lbl_Empleado.Tag, AppGlobals.PersonRecord)
        Dim frmCliente As New Clientes.frmAltaClientesCaja(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, mitamaño, AppGlobals.DocumentPrefix, datos.Code, datos.Name & " de " & datos.Unit, mipos)

        Dim Resultado As DialogResult = frmCliente.ShowDialog
        ' Only OK can load a customer; any other result leaves conResultado False, which stops the
        ' calling sale step.
        Select Case Resultado
            Case Windows.Forms.DialogResult.OK

                ' With TicketBaiActive set, the new customer's billing data are read back and
                ' accepted directly only when all five fields are non-empty.
                If AppGlobals.TicketBaiActive Then
                    'Se comprueba si el cliente es correcto respecto a la base para sacarle factura electrónica 
                    Dim ConexionComun As New FacturacionElectronicaPV.ConexionNet(AppGlobals.Database._conexion)

                    Dim Nombre As String = ""
                    Dim Tlf As String = ""
                    Dim Direccion As String = ""
                    Dim ProvinciaMunicipio As String = ""
                    Dim PaisRegion As String = ""
                    Nombre = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(ConexionComun, frmCliente.Valor, Tlf, Direccion, ProvinciaMunicipio, PaisRegion)

                    Dim DatosComprobados As Boolean = False
                    If (Nombre.Length > 0) And (Tlf.Length > 0) And (Direccion.Length > 0) And (ProvinciaMunicipio.Length > 0) And (PaisRegion.Length > 0) Then
                        'No hay datos de facturación incompletos
                        DatosComprobados = True

                        LoadCustomer(frmCliente.Valor)  'selecciona ese cliente 

                    Else
                        'Mostrar aviso 
                        Dim aviso As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, mipos, mitamaño, frmCliente.Valor)
                        ' OK on the warning keeps the incomplete customer; any other answer loads
                        ' nobody and the function returns False.
                        Dim resultado1 As DialogResult = aviso.ShowDialog
                        If resultado1 = Windows.Forms.DialogResult.OK Then
                            'Se mantiene el cliente, aunque esté incompleto
                            DatosComprobados = True
                            LoadCustomer(frmCliente.Valor)
                        End If

                    End If

                    conResultado = DatosComprobados

                Else
                    'Instalaciones normales

                    conResultado = True
                    LoadCustomer(frmCliente.Valor)

                End If

        End Select

        ' The form is disposed only after its Valor has been read in every branch.
        frmCliente.Dispose()
        Return conResultado

    End Function

    ''' <summary>
    ''' Applies only when a customer is set and the sale mode is EFECTIVO or PREGUNTAR. BonoActivo
    ''' fills the voucher id, quantity and CadBono by reference, the consumption dialog shows them,
    ''' and True is returned only when the user confirms with OK.
    ''' </summary>
    Private Function ShowCustomerBonus(ByVal valor) As Boolean

        Dim ok As Boolean = False

        If (Not (txtnomCliente.Tag = Nothing)) And ((AppGlobals.SaleMode = "EFECTIVO") Or (AppGlobals.SaleMode = "PREGUNTAR")) Then

            Dim itemVenta As AppGlobals.ItemRecord = CType(valor, AppGlobals.ItemRecord)
            Dim Idbono As Long = -1
            Dim CantidadBono As Integer = -1
            Dim CadBono As Integer = -1
            Dim OkBono As Boolean = AppGlobals.CurrentSale.BonoActivo(AppGlobals.Database, CLng(itemVenta.Code), CLng(txtnomCliente.Tag), AppGlobals.SaleMode, Idbono, CantidadBono, CadBono)
            If OkBono Then
                ' Unlike MostrarNuevoCliente, this adds no border offset and shifts the dialog 77
                ' pixels both right and down from the area's corner.
                Dim Posi As New System.Drawing.Point(ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width + 77, ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + 77)
                Dim mitamaño As New System.Drawing.Size  'constructor para establecer tamaño del form
                mitamaño.Width = ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width)

                mitamaño.Height = ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height)
                Dim frm As New FrmConsumoBono(Posi, mitamaño, txtnomCliente.Text, itemVenta.Name, CantidadBono, CadBono)
                Dim resultado As DialogResult = frm.ShowDialog()
                If resultado = Windows.Forms.DialogResult.OK Then

                    ok = True

                End If
            End If
        End If
        Return ok
    End Function

End Class

' ----------------- End of Class (frm_Caja) ------------------

' -------------------- End of File (modCaja.vb) --------------------
