' Handles a product form's image choice, numeric key filtering, margin recalculation, loading of
' package rows, license check, barcode deletion and label printing. Several handlers share one
' gate: only when both _formReady and _editing are True do they call ModoCambios, so changes made
' while loading or outside edit mode don't reach it. The chosen image's path is stored in
' picImagen.Tag, and clearing the image empties Tag. LoadProductRows rebuilds _productEntries from
' a query keyed on _lastRecordId, so that field must hold the current product before it runs.
Imports System.Windows.Forms
Imports Utilidades

Partial Public Class frm_ProductoTexGenerico
    Inherits System.Windows.Forms.Form

    Private Sub HandleLoadImageClick(sender As System.Object, e As System.EventArgs) Handles picImagen.Click
        ChooseImageFile()
    End Sub
    Private Sub ChooseImageFile()
        'Pide un fichero de imagen y, si es válido, lo carga (ruta en 'tag')
        Dim airQuit As New OpenFileDialog
        With airQuit
            .Title = "Seleccione imagen"
            .InitialDirectory = System.Windows.Forms.Application.StartupPath
            .Filter = "Imagen|*.jpg;*.png"
            .FilterIndex = 1
            ' RestoreDirectory puts the process's current directory back once the dialog closes,
            ' so browsing elsewhere does not change how relative paths resolve in the rest of the
            ' program.
            .RestoreDirectory = True
            Select Case .ShowDialog()
                Case Windows.Forms.DialogResult.OK
                    Dim Carpeta As String = .FileName
                    'Cargarla
                    If Carpeta.Length > 0 Then
                        If IsFileSizeValid(Carpeta) Then
                            ' Tag keeps the source path next to the loaded picture; a cancelled
                            ' dialog or a failed check leaves both the old image and the old Tag
                            ' in place.
                            picImagen.Tag = Carpeta
                            picImagen.Load(Carpeta)
                            If _formReady = True Then
                                If _editing = True Then
                                    ModoCambios()
                                End If
                            End If
                        Else
                            Dim result As MsgBoxResult = MsgBox("La imagen seleccionada no cumple con los requisitos mínimos (1MB)", MsgBoxStyle.Critical, "Error de carga")
                        End If
                    End If
                Case Else
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Returns True only when getTamFile gives a size above zero, e.g. a 4-byte file gives 4/1024 ≈
    ''' 0.0039, rounded to 0.00, and fails, while a 20-byte file gives 0.02 and passes; a missing
    ''' file gives 0 and fails.
    ''' </summary>
    Private Function IsFileSizeValid(ByVal filePath As String) As Boolean
        IsFileSizeValid = True
        If (getTamFile(filePath) > 0) = False Then
            IsFileSizeValid = False
        End If
    End Function
    ''' <summary>
    ''' Size in kilobytes rounded to two decimals, e.g. 2560 bytes gives 2.5; when no file exists at
    ''' the path it returns 0.
    ''' </summary>
    Public Function getTamFile(ByVal path As String) As Double
        Dim file As System.IO.FileInfo
        file = New System.IO.FileInfo(path)
        If file.Exists() Then
            Return Math.Round(file.Length / (1024), 2)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Each key typed into the cost, price, margin and both tax boxes goes to textoNumerico
    ''' together with the sender box and _currentIndex, and the character it returns replaces the
    ''' typed one.
    ''' </summary>
    Private Sub OnNumericKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSegundoImpuesto.KeyPress, txtmargen.KeyPress, txtCoste.KeyPress, txtImpuesto.KeyPress, txtPrecio.KeyPress
        Dim cc As New Utilidades.Comprobaciones
        e.KeyChar = cc.textoNumerico(e.KeyChar, sender, _currentIndex)
    End Sub

    ''' <summary>
    ''' The stock minimum box filters keys through textoSoloNumeros, and the returned character
    ''' replaces the one typed.
    ''' </summary>
    Private Sub OnDigitsOnlyKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStockMinimo.KeyPress
        Dim cc As New Utilidades.Comprobaciones
        e.KeyChar = cc.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub UpdateMargin(sender As Object, e As System.EventArgs) Handles txtCoste.TextChanged
        If IsNumeric(txtCoste.Text) And IsNumeric(txtPrecio.Text) Then
            ' Margin is price minus cost, e.g. 12.50 - 8.00 = 4.50, formatted to
            ' NUMERODECIMALESPRECIODEVENTAARTICULO decimals; it is recalculated only when the cost
            ' changes, and only when both fields hold numbers.
            txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), NUMERODECIMALESPRECIODEVENTAARTICULO, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        End If
        ' ModoCambios runs on every cost change once loaded and editing, even when the margin was
        ' left as is because a field was not numeric.
        If _formReady = True Then
            If _editing = True Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggling the show-in-till box counts as a change only under the same loaded-and-editing
    ''' gate.
    ''' </summary>
    Private Sub OnFieldChanged(sender As System.Object, e As System.EventArgs) Handles chMostrarEnCaja.CheckedChanged
        If _formReady = True Then
            If _editing = True Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills _productEntries with one entry per package row of product _lastRecordId, ordered by
    ''' capacity; the joins keep only packages whose tax type equals the product's IvaFijo and that
    ''' have both a barcode and a purchase cost row.
    ''' </summary>
    Private Sub LoadProductRows()
        _productEntries.Clear()
        Dim entry As ProductEntry
        Dim reader As DataTableReader
        Dim consulta As String
        consulta = "select EnvasesProv.Envase, EnvasesProv.Capacidad, codigosBarrasProd.CodigoBarras, EnvasesProv.nombre as NomEnvase, TipoIVA.Tipo as Impuesto, Iva.Coste as Coste,IVA.Precio, iva.Dto, CostesEnvasesProv.precio as PrecioCompra from Producto inner join (((EnvasesProv inner join codigosBarrasProd on (EnvasesProv.codProv=codigosBarrasProd.codEnvaseProv AND EnvasesProv.envase=codigosBarrasProd.envase AND EnvasesProv.capacidad=codigosBarrasProd.capacidad AND EnvasesProv.codProd=codigosBarrasProd.codProducto)) INNER JOIN TipoIVA on TipoIVA.Id=EnvasesProv.Impuesto) INNER JOIN Iva on Iva.id=TipoIVA.Iva INNER JOIN  CostesEnvasesProv on (EnvasesProv.CodProv=CostesEnvasesProv.CodProv AND EnvasesProv.envase=CostesEnvasesProv.envase AND EnvasesProv.capacidad = CostesEnvasesProv.capacidad and EnvasesProv.codProd = CostesEnvasesProv.codProducto))ON Producto.Id=codigosBarrasProd.CodProducto AND Producto.IvaFijo = EnvasesProv.Impuesto where Producto.id = " & _lastRecordId & " ORDER BY EnvasesProv.Capacidad"

        reader = _database.ConsultaBD_DataTableReader(consulta)
        While reader.Read
            entry = New ProductEntry
            ' Null text columns become empty strings and null numeric columns become 0; the fields
            ' take Envase into Reference, Capacidad into Name, Coste into Margin, Dto into Length
            ' and the tax type into Stock.
            entry.Reference = IIf(IsDBNull(reader("Envase")), "", reader("Envase"))
            entry.Name = IIf(IsDBNull(reader("Capacidad")), "", reader("Capacidad"))
            entry.ProductId = _lastRecordId
            entry.Code = reader("CodigoBarras")
            entry.Cost = IIf(IsDBNull(reader("PrecioCompra")), 0, reader("PrecioCompra"))
            entry.Price = IIf(IsDBNull(reader("Precio")), 0, reader("Precio"))
            ' BrandId is the brand combo's current selection, so every entry gets the same value.
            entry.BrandId = cbMarca.SelectedValue
            entry.Margin = IIf(IsDBNull(reader("Coste")), 0, reader("Coste"))
            entry.Length = IIf(IsDBNull(reader("Dto")), 0, reader("Dto"))
            entry.Stock = IIf(IsDBNull(reader("Impuesto")), 0, reader("Impuesto"))
            entry.Notes = reader("NomEnvase")
            _productEntries.Add(entry)
        End While

    End Sub

    Private Sub OnChildControlChanged(sender As System.Object, e As System.Windows.Forms.ControlEventArgs) Handles cmdBuscar.ControlRemoved
    End Sub

    ''' <summary>
    ''' Opens the regional settings form without blocking this one, passing the shared connection
    ''' and settings.
    ''' </summary>
    Private Sub OpenRegionalSettings(sender As System.Object, e As System.EventArgs) Handles Bandera.Click
        Dim frmRegional As New ConfRegional.frm_Principal(_connection, _originalCode, _originalBarcode, _resizeHelper, _appTitle)
        frmRegional.Show()
    End Sub

    ''' <summary>
    ''' Shows the expired-module dialog modally, then clears _activeInstance before closing so no
    ''' reference to the closed form remains.
    ''' </summary>
    Private Sub CheckLicenseOnLoad(sender As Object, e As EventArgs)
        If IsLicenseValid() = False Then
            Dim CadDlg As New Avisos.frmModCaducado(_connection, _originalCode, _originalBarcode, _resizeHelper, _appTitle)
            CadDlg.ShowDialog()
            _activeInstance = Nothing
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Any license type other than TIPOLIC_TRIAL counts as valid; a trial is valid only when
    ''' ComprobarFechas returns True for it.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim sLic As String = _licenseManager.ObtenerTipoLic
        Dim GoodLic As Boolean = True 'Asumimos que está bien
        If sLic = TIPOLIC_TRIAL Then
            GoodLic = _licenseManager.ComprobarFechas(sLic) 'Si es trial, puede estar caducado.
        End If
        IsLicenseValid = GoodLic
    End Function

    ''' <summary>
    ''' The RowCount check keeps CurrentRow from being read on an empty grid; the delete dialog sits
    ''' 85 pixels below the summed tops of the form and both frames and takes fr_NuevoCodigo_2's
    ''' size, and only a Yes answer passes the row's CodigoBarras to EliminarCodigoBarras.
    ''' </summary>
    Private Sub OnCodeCellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Codigos.CellClick
        Dim ptoPos As Point
        If grid_Codigos.RowCount > 0 Then
            ptoPos.Y = Me.Top + fr_NuevoCodigo.Top + fr_NuevoCodigo_2.Top + 85
            ptoPos.X = Me.Left + fr_NuevoCodigo.Left + fr_NuevoCodigo_2.Left
            Dim sizeVentana As Size = Me.fr_NuevoCodigo_2.Size
            Dim dlg As New frmEliminarCBarras(_connection, ptoPos, sizeVentana, _resizeHelper, _colorHelper, grid_Codigos.CurrentRow.Cells("CodigoBarras").Value)
            If dlg.ShowDialog = DialogResult.Yes Then 'Quieren borrar
                _mainForm.EliminarCodigoBarras(_database, _connection, grid_Codigos.CurrentRow.Cells("CodigoBarras").Value, _lastRecordId, grid_Codigos, _activeMode, _confirmDelete)
            End If
        End If
    End Sub

    Private Sub lblMargen_Click(sender As Object, e As EventArgs) Handles lblMargen.Click

    End Sub

    ''' <summary>
    ''' Clearing _activeInstance on close lets a new instance of the form be opened later.
    ''' </summary>
    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs)
        _activeInstance = Nothing
    End Sub

    ''' <summary>
    ''' Outside edit mode the click does nothing; inside it, the default resource image replaces the
    ''' picture and the empty Tag means no file path remains stored.
    ''' </summary>
    Private Sub OnClearImageClick(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        If _formReady = True Then
            If _editing = True Then
                picImagen.Image = My.Resources.Imagen_general
                picImagen.Tag = ""
                ModoCambios()
            End If
        End If

    End Sub

    Private Sub OnPrintLabelClick(sender As Object, e As EventArgs) Handles cmdImprimirEtiqueta.Click
        Dim Bar As CodigoBarras.Redimensionar
        Bar = New CodigoBarras.Redimensionar(_connection, _originalCode, _originalBarcode)
        Dim Pos As System.Drawing.Point
        Dim Size As System.Drawing.Size
        ' The print dialog sits 10 pixels right of the button and 350 pixels above the form's
        ' height, e.g. a 700-pixel-high form gives Y = 350, with a fixed 50x50 size and the
        ' product id converted to Integer.
        Pos = New System.Drawing.Point(cmdImprimirEtiqueta.Left + cmdImprimirEtiqueta.Width + 10, (Me.Height - 100) - 250)
        Size = New System.Drawing.Size(50, 50)
        Dim imprimirproductos As New CodigoBarras.frmImprimirProductos(_connection, _originalCode, _originalBarcode, Bar, _appTitle, Pos, Size, CInt(_lastRecordId))
        Dim result As DialogResult = imprimirproductos.ShowDialog()
    End Sub

    ''' <summary>
    ''' Plain holder for one row read by LoadProductRows, with fields only and no behaviour.
    ''' </summary>
    Private Class ProductEntry
        Public ProductId As Long
        Public Name As String
        Public Reference As String
        Public BrandId As String
        Public Notes As String
        Public Code As String
        Public Stock As Integer
        Public Length As Double
        Public Cost As Double
        Public Price As Double
        Public Margin As Double
    End Class
End Class
