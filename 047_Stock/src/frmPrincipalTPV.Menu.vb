' Runs the stock module's main menu. On load it opens a database connection from the shared
' application state, builds touch-panel buttons from the rows of the cajas table into
' AppState.PendingItems, and picks the audio help set by application type. Each menu button then
' runs CheckLicense and either shows the expired-licence form and closes the menu, or opens the
' stock, movement, order or listing form for that mode. _connection is set first in OnFormLoad
' because CargarListaEmpleados and every CheckLicense call read from it.
Imports System.IO
Imports Avisos
Imports Utilidades
Imports PanelTactil
Imports Core

Partial Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection must exist before CargarListaEmpleados below, which queries it, and
        ' before any button handler calls CheckLicense.
        _connection = New ConexionBD(AppState.MainConnection)
        Me.BackColor = AppState.Colorizer.ObtenerColor_Barras
        AppState.PendingItems = CargarListaEmpleados()
        LayoutPanels()
        ' Touch-screen variants are matched with Contains, so any application type string that
        ' includes one of these names gets the touch audio set; POS alone must match exactly.
        If AppState.CurrentLocale.Contains(TiposAplicaciones.VusT) Or AppState.CurrentLocale.Contains(TiposAplicaciones.TPVT) Or AppState.CurrentLocale.Contains(TiposAplicaciones.TPVTactilWindows8) Or (AppState.CurrentLocale = TiposAplicaciones.POS) Or AppState.CurrentLocale.Contains(TiposAplicaciones.StockTactil) _
                Or AppState.CurrentLocale.Contains(TiposAplicaciones.PedidosTactil) Or AppState.CurrentLocale.Contains(TiposAplicaciones.VentasTactil) Or AppState.CurrentLocale.Contains(TiposAplicaciones.ListadosTactil) Or AppState.CurrentLocale.Contains(TiposAplicaciones.AlmacenTactil) Then
            LocucionVoz1.AudiosTipoProgramaAyuda = TiposProgramaAudio.ProgramaTPVTactil
        Else
            LocucionVoz1.AudiosTipoProgramaAyuda = TiposProgramaAudio.ProgramaTPV
        End If
        ' Lets the shared state enable or disable the listings button using the connection just
        ' opened.
        AppState.UpdateButtonEnabled(_connection, cmdListados)

    End Sub

    Private Sub OnInventarioClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInventario.Click
        If CheckLicense() = 2 Then
            ' The expired-licence form takes the same connection, lookup and sizing values as the
            ' other module forms; the menu closes once it is dismissed.
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            frmMsgCaducado.ShowDialog()
            Me.Close()
        Else
            ' Mode 1 opens frmStockBase for inventory, with the button's own caption passed as the
            ' title.
            Dim FrmStockBase1 As New frmStockBase(1, cmdInventario.Text)
            FrmStockBase1.ShowDialog()
        End If
    End Sub

    Private Sub OnRegularizacionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegularizacion.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult

            Respuesta = frmMsgCaducado.ShowDialog()
            Me.Close()

        Else
            ' The same frmStockBase is reused for each stock operation; only the
            ' TiposAyudaFamilias mode and the caption change.
            Dim FrmStockBase As New frmStockBase(TiposAyudaFamilias.Regularizar, cmdRegularizacion.Text)
            Dim respuesta As DialogResult
            respuesta = FrmStockBase.ShowDialog()

        End If
    End Sub

    Private Sub UpdateEntradasVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntrada.Click
        ' Only reveals the entries sub-panel; the licence check happens when one of its entry
        ' buttons is pressed.
        frEntradas.Visible = True
    End Sub

    Private Sub OnDevolucionClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDevolucion.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult

            Respuesta = frmMsgCaducado.ShowDialog()
            Me.Close()

        Else
            Dim FrmStockBase As New frmStockBase(TiposAyudaFamilias.Devoluciones, cmdDevolucion.Text)
            Dim respuesta As DialogResult
            respuesta = FrmStockBase.ShowDialog()

        End If
    End Sub

    ''' <summary>
    ''' Reads every row of cajas and turns each into a PanelTactil.ObjetoPanel whose Valor holds a
    ''' ProductRecord with the row's fields; the list is returned in table order, and OnFormLoad
    ''' stores it in AppState.PendingItems.
    ''' </summary>
    Public Function CargarListaEmpleados() As System.Collections.Generic.List(Of Object)
        Dim Contador As Integer = 0
        Dim Lista As New System.Collections.Generic.List(Of Object)
        Dim Columna As Integer
        Dim Sql As String = "Select * From cajas"
        Dim Dr0 As DataTableReader = _connection.ConsultaBD_DataTableReader(Sql)
        Dim ColorDelFondo As Color
        While Dr0.Read
            ' A colour longer than four characters is treated as a stored integer ARGB value, and
            ' its alpha is forced to 255 so the button is opaque; shorter or empty values fall
            ' back to the rotating palette.
            If Dr0("Color").ToString.Length > 4 Then
                ColorDelFondo = Color.FromArgb(255, Color.FromArgb(CInt(Dr0("Color"))))
            Else
                ' Rows without their own colour cycle through four palette colours by position,
                ' for example the sixth row has Contador 5, 5 Mod 4 = 1, and gets
                ' ObtenercolorZoom3.
                Columna = Contador Mod 4
                ColorDelFondo = GetColorByZoom(Columna)
            End If
            ' ToString turns DBNull columns into empty strings, so the record gets text even where
            ' the table holds nulls; the final 0 is passed as given.
            Dim ObjetoDatos As New AppState.ProductRecord(Dr0("Id_Caja").ToString, Dr0("Caja").ToString, Dr0("TextoLabel").ToString, Dr0("TextoBoton").ToString, Dr0("imagen").ToString, Dr0("cColorFondoBoton").ToString, Dr0("cColorMargenBoton").ToString, 0)

            ' Argument order maps PrimaryColor to the button frame, SecondaryColor to the text and
            ' the row colour to the button face; the label reads as Caja, a space, the first
            ' letter of TextoLabel and a closing parenthesis, e.g. "Bar T)" for Caja "Bar" and
            ' TextoLabel "Terraza".
            Dim ObjetoPanel1 As PanelTactil.ObjetoPanel = CrearObjetoPanel(ObjetoDatos, IIf(IsDBNull(Dr0("TextoBoton")), "", Dr0("TextoBoton")), IIf(IsDBNull(Dr0("imagen")), "", Dr0("imagen")), AppState.PrimaryColor, AppState.SecondaryColor, ColorDelFondo, Dr0("Caja") & " " & Dr0("TextoLabel").ToString.Substring(0, 1) & ")", True)
            Lista.Add(ObjetoPanel1)
            Contador += 1
        End While
        ' The reader is closed only after the loop finishes.
        Dr0.Close()
        Return Lista
    End Function

    ''' <summary>
    ''' Maps palette positions 0 to 3 onto the zoom colours in reverse order; any other value leaves
    ''' the result as an empty Color, which CrearObjetoPanel then draws as transparent.
    ''' </summary>
    Private Function GetColorByZoom(ByVal Zoom As Object) As Color
        Select Case Zoom
            Case 0
                GetColorByZoom = AppState.Colorizer.ObtenercolorZoom4
            Case 1
                GetColorByZoom = AppState.Colorizer.ObtenercolorZoom3
            Case 2
                GetColorByZoom = AppState.Colorizer.ObtenercolorZoom2
            Case 3
                GetColorByZoom = AppState.Colorizer.ObtenercolorZoom1
        End Select
    End Function

    ''' <summary>
    ''' Builds one touch-panel button, substituting defaults for empty colours: transparent face,
    ''' black text and black frame.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal Valor As Object, ByVal TextoBoton As String _
            , ByVal imagen As String, ByVal ColorMarcoBoton As Color _
            , ByVal ColorLetra As Color _
            , ByVal ColorBoton As Color, Optional ByVal textolabel As String = "", Optional ByVal visibleLabel As Boolean = False) As PanelTactil.ObjetoPanel

        Dim ObjetoPanel1 As New ObjetoPanel
        ObjetoPanel1.VisibleLabel = visibleLabel
        ' An image is loaded only when a name is given and the file exists in the imagenCajas
        ' folder under the application's start-up path; otherwise the button has no picture.
        If imagen.Length > 0 Then
            If File.Exists(Application.StartupPath & "\imagenCajas\" & imagen) Then
                Dim RF As String = Application.StartupPath & "\imagenCajas\" & imagen
                ObjetoPanel1.ImagenPictureBox = Image.FromFile(RF)
            End If
        End If
        If ColorBoton.IsEmpty = True Then
            ObjetoPanel1.ColorBoton = Color.Transparent
        Else
            ObjetoPanel1.ColorBoton = ColorBoton
        End If

        ObjetoPanel1.AlineacionTextoLabel = ContentAlignment.BottomCenter

        If ColorLetra.IsEmpty = True Then
            ObjetoPanel1.ColorLetraLabel = Color.Black
        Else
            ObjetoPanel1.ColorLetraLabel = ColorLetra
        End If


        ' Copied after the default is applied, so the button text and the label share the same
        ' colour, black when none was supplied.
        ObjetoPanel1.ColorLetraBoton = ObjetoPanel1.ColorLetraLabel

        ObjetoPanel1.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        If ColorMarcoBoton.IsEmpty = True Then
            ObjetoPanel1.ColorMarcoBoton = Color.Black
        Else
            ObjetoPanel1.ColorMarcoBoton = ColorMarcoBoton
        End If
        ObjetoPanel1.TextoLabel = textolabel
        ObjetoPanel1.FuenteTextoBoton = New System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular)
        ObjetoPanel1.TextoBoton = TextoBoton
        ObjetoPanel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        ' Valor carries the caller's data object, a ProductRecord when called from
        ' CargarListaEmpleados, so click handlers can recover the row behind the button.
        ObjetoPanel1.Valor = Valor
        Return ObjetoPanel1

    End Function

    Private Sub OnMovimientosClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMovimientos.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult

            Respuesta = frmMsgCaducado.ShowDialog()
            Me.Close()

        Else
            ' Movements are obtained through the form's Instance factory and shown modeless, so
            ' the menu stays usable while they are open.
            Dim FrmEntradas As frmMovimientos = frmMovimientos.Instance(True, "")
            FrmEntradas.Show()
        End If
    End Sub

    Private Sub OnPedidosClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPedidos.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            frmMsgCaducado.ShowDialog()
            Me.Close()
        Else
            ' The orders main form also comes from an Instance factory but is shown modally,
            ' blocking the menu until it closes.
            Dim frmPrincipal As Pedidos.frmPrincipal = Pedidos.frmPrincipal.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult
            Respuesta = frmPrincipal.ShowDialog
        End If
    End Sub

    Private Sub OnEntradaClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntradaSinPedido.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult

            Respuesta = frmMsgCaducado.ShowDialog()
            Me.Close()

        Else
            Dim FrmStockBase As New frmStockBase(TiposAyudaFamilias.EntradasSinPedido, cmdEntrada.Text)
            Dim respuesta As DialogResult
            respuesta = FrmStockBase.ShowDialog()

        End If
    End Sub

    Private Sub OnEntradaPedidoClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPedidoPrevio.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            frmMsgCaducado.ShowDialog()
            Me.Close()

        Else


            ' Entries against an earlier order open the orders module's own entry form rather than
            ' frmStockBase.
            Dim Frm As Pedidos.frmEntradaPedido = Pedidos.frmEntradaPedido.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult
            Respuesta = Frm.ShowDialog

        End If
    End Sub

    ''' <summary>
    ''' Returns False for a courtesy licence or any type not listed, and for the LicenciaFV type
    ''' returns whatever ComprobarFechas reports for that type; a new Utilidades1 is built on the
    ''' current connection at each call.
    ''' </summary>
    Private Function CheckLicense() As Boolean
        Dim UG As New Utilidades1(_connection, AppState.LookupTable, AppState.LookupKey, AppState.CurrentLocale, Application.StartupPath)
        Dim Tipo As String = UG.ObtenerTipoLic
        CheckLicense = False
        Select Case Tipo
            Case LicenciasSoftware.LicenciaCortesia
                CheckLicense = False
            Case LicenciasSoftware.LicenciaFV
                Return UG.ComprobarFechas(Tipo)
        End Select
    End Function

    Private Sub OnListadosStockClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdListados.Click
        ' Listings open without a licence check, unlike the other menu buttons.
        Dim FrmListados As Listados_Principal.frmListadosStock = Listados_Principal.frmListadosStock.Instance(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
        FrmListados.Show()
    End Sub

    Private Sub OnPanelPaint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fr_menu.Paint, frEntradas.Paint

    End Sub

    Private Sub ApplyTransparentBackground(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label4.Paint
        ' sender is late-bound here, so this needs Option Strict off; the label's background is
        ' reset to transparent on each repaint.
        sender.BackColor = Color.Transparent
    End Sub

    Private Sub UpdateConsInternoVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCInterno.Click
        If CheckLicense() = 2 Then
            Dim frmMsgCaducado As New frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim Respuesta As DialogResult

            Respuesta = frmMsgCaducado.ShowDialog()
            Me.Close()

        Else
            ' Only reveals the internal-consumption sub-panel once the licence check passes.
            frConsInterno.Visible = True
        End If


    End Sub


End Class
