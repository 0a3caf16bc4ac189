' Lets the user change a tax value wherever it is stored, and handles the form's key filtering,
' focus colouring and license check on show. Clicking a row in the tax grid copies its value into
' the origin box and opens the change panel. CambiaImpuestos then rewrites every matching row
' through SQL UPDATEs, choosing tables by the selected data source, and reloads the grid. When
' shown, the form closes itself after a warning dialog if the license check returns True.
Imports Utilidades.Utilidades1
Imports Utilidades

Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form

    Public Sub CambiaImpuestos(ByVal valorAnt As String, ByVal valorNuevo As String)
        Dim SimSeparador As String
        Dim caractersBd As Integer
        Dim Respuesta As MsgBoxResult

        ' The old value is normalised to comma-decimal with no grouping, e.g. "1,234.5" under a
        ' "." culture becomes "1234.5" then "1234,5", and "1.234,5" under a "," culture becomes
        ' "1234,5", so it can match the stored text; valorNuevo is left as typed.
        SimSeparador = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator

        If SimSeparador = "." Then
            valorAnt = valorAnt.Replace(",", "")
            valorAnt = valorAnt.Replace(".", ",")
        Else
            valorAnt = valorAnt.Replace(".", "")
        End If

        ' Doubling single quotes keeps each value inside its quoted SQL literal.
        valorNuevo = Replace(valorNuevo, "'", "''")
        valorAnt = Replace(valorAnt, "'", "''")

        ' The configuracion table is always updated, whichever branch follows; the progress bar
        ' then advances through 15, 40 and 70.
        caractersBd = _database.GrabacionBD("update configuracion set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
        BarraCambio.Value = 15
        ' Blank, mdf, .sdf, "laNueva" and Jet sources keep prices in PreciosEstable and precios.
        If _selectedSupplier = "" Or _selectedSupplier.Contains("mdf") Or _selectedSupplier = ".sdf" Or _selectedSupplier = "laNueva" Or _selectedSupplier = "Microsoft.Jet.OLEDB.4.0" Then
            caractersBd = caractersBd + _database.GrabacionBD("update PreciosEstable set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
            BarraCambio.Value = 40
            caractersBd = caractersBd + _database.GrabacionBD("update precios set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
            caractersBd = caractersBd + _database.GrabacionBD("update configuracion set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
            BarraCambio.Value = 70
        ElseIf _selectedSupplier.Contains("recycle") Or _selectedSupplier.Contains("txt") Then
            caractersBd = caractersBd + _database.GrabacionBD("update __Vistaprecios set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
            BarraCambio.Value = 70
            caractersBd = caractersBd + _database.GrabacionBD("update configuracion set Impuesto='" & valorNuevo & "' where Impuesto='" & valorAnt & "'")
            BarraCambio.Value = 70
        Else
        End If
        ' Style 0 + 48 + 0 is an OK-only box with the exclamation icon.
        Respuesta = MsgBox("Se ha cambiado el tipo de impuesto de las configuraciones grabadas.", 0 + 48 + 0)
        LoadTaxGrid()
        frProgreso.Visible = False
    End Sub

    Private Sub OnTaxGridCellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridImpuestos.CellClick
        ' RowIndex is -1 for the header row, which has no tax value to copy.
        If e.RowIndex > -1 Then
            txtOrigen.Text = gridImpuestos.Rows(e.RowIndex).Cells("impuesto").Value.ToString
            txtNuevo.Text = ""
            frCambio.Visible = True
            ' Focusing txtNuevo also fires ApplyFocusColor.
            txtNuevo.Focus()
        End If

    End Sub



    ''' <summary>
    ''' Read-only holder for five strings, all set once by the constructor.
    ''' </summary>
    Private Class AppParameters
        Private _codigo As String
        Private _nombre As String
        Private _codigoProv As String
        Private _nombreGrupo As String
        Private _baja As String

        Public Sub New(ByVal codigo As String, ByVal nombre As String, ByVal codigoProv As String, ByVal nombreGrupo As String, ByVal baja As String)
            _codigo = codigo
            _nombre = nombre
            _codigoProv = codigoProv
            _nombreGrupo = nombreGrupo
            _baja = baja

        End Sub
        Public ReadOnly Property Codigo() As String
            Get
                Return _codigo
            End Get
        End Property
        Public ReadOnly Property Nombre() As String
            Get
                Return _nombre
            End Get
        End Property
        Public ReadOnly Property CodigoProv() As String
            Get
                Return _codigoProv
            End Get

        End Property
        Public ReadOnly Property NombreGrupo() As String
            Get
                Return _nombreGrupo
            End Get
        End Property
        Public ReadOnly Property Baja() As String
            Get
                Return _baja

            End Get

        End Property

    End Class


    Private Sub ApplyFocusColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNuevo.GotFocus
        sender.BackColor = _colorizer.ObtenerColor_Foco
    End Sub

    Private Sub txtNuevo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNuevo.KeyPress
        Dim Comprobacion As New Comprobaciones

        ' Same filter as the cost, margin and price boxes but with argument 1 instead of 2.
        e.KeyChar = Comprobacion.textoNumerico(e.KeyChar, sender, 1)
    End Sub

    Private Sub FilterCostMarginPriceKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoste.KeyPress, txtMargen.KeyPress, txtPrecio.KeyPress
        Dim Comprobacion As New Comprobaciones

        e.KeyChar = Comprobacion.textoNumerico(e.KeyChar, sender, 2)
    End Sub

    Private Sub ApplyTextBoxColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNuevo.LostFocus
        sender.BackColor = _colorizer.ObtenercolorTextBox
    End Sub
    Private Sub CheckLicenseExpired(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


        ' A True result means expired: after the modal warning, the instance reference is cleared
        ' and the form closes.
        If IsLicenseValid() Then
            Dim formAvisos As New Avisos.frmModCaducado(_dbConnection, _licenseKey, _defaultLanguage, _resizer, _expirationInfo)
            Dim resultadoAvisos As DialogResult
            resultadoAvisos = formAvisos.ShowDialog
            _activeInstance = Nothing
            Me.Close()
        End If

    End Sub

    Private Function IsLicenseValid() As Boolean

        Dim Comprobaciones As New Utilidades.Utilidades1(_database, _licenseKey, _defaultLanguage, _selectedSupplier, Application.StartupPath)
        Dim licencia As String
        Dim caduca As Boolean
        ' Starts as expired, so any license type other than "0" or "2" keeps the result True.
        caduca = True

        licencia = Comprobaciones.ObtenerTipoLic
        Select Case licencia

            Case 0
                ' Type "0" never expires; type "2" defers to the date check.
                caduca = False
            Case 2
                caduca = Comprobaciones.ComprobarFechas(licencia)

        End Select

        Return caduca
    End Function

    Private Sub ClearActiveInstance(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, including the close after an expired license.
        _activeInstance = Nothing
    End Sub

    Private Sub ShowDllName(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Shows the name of the assembly containing this form when the title image is clicked.
        lblDll.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub

End Class
