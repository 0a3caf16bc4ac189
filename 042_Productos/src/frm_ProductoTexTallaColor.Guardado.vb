' Handles the product form's save, soft-delete, license gate, colour and image pickers, numeric
' key filtering and switching between the size, colour and price panels. OnSaveClick branches on
' _currentAction: the code and name modes save through guardar_datos only when ExisteCodigo
' returns 0, and the NOM_PRECIO_LIMIT mode, set by CheckLicense, deletes the product instead. The
' pickers and OnValueChanged share one gate: ModoCambios runs only when both _isEditing and
' _autoSaveEnabled are True. guardar_TallaColores replaces all size/colour rows of _productId with
' the contents of _colorEntries.
Imports System.Data.OleDb
Imports System.IO
Imports Utilidades.Redimensionar
Imports Utilidades.Colorear
Imports Utilidades

Imports SistFacturaTactilVB.Buscar
Imports System.Drawing.Printing
Imports Utilidades.Conversion
Imports SistFacturaTactilVB.DialogoPrecios
Imports Productos.Productos.Modelo

Partial Public Class frm_ProductoTexTallaColor
    Inherits System.Windows.Forms.Form

#Region "Atributos"



#End Region

#Region "Propiedades"

#End Region
    ''' <summary>
    ''' Only license type "1" arms deletion; any other value shows the expired-module dialog modally
    ''' and leaves _currentAction unchanged, so the next save click still saves rather than deletes.
    ''' </summary>
    Private Sub CheckLicense(sender As Object, e As EventArgs)
        Dim tipo_licencia As String
        tipo_licencia = _licenseHelper.ObtenerTipoLic
        If tipo_licencia <> "1" Then
            Dim vtnModCaducado As New Avisos.frmModCaducado(_accessConnection, _companyName, _currentBarcode, _resizeHelper, _licenseFile)
            Dim resp2 As DialogResult = vtnModCaducado.ShowDialog
        Else
            _currentAction = NOM_PRECIO_LIMIT
            Me.ModoCambios()
            lblMensajeEliminar.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' CA is 0 when ExisteCodigo finds no clash for the typed code and _productId. A nonzero CA
    ''' blocks the code and name saves and is used to look up the clashing product's name. Deletion
    ''' ignores CA.
    ''' </summary>
    Private Sub OnSaveClick(sender As Object, e As EventArgs)
        Dim CA As Long
        CA = _mainForm.ExisteCodigo(_database, txtcodigo.Text, _productId)

        Select Case _currentAction
            Case NOM_CODPROD
                If CA = 0 Then
                    If guardar_datos() = True Then
                        ApplyPermissionVisibility()
                        ' Only the code-mode save refreshes _isEditing from the modify restriction
                        ' stored for this form's name.
                        _isEditing = _colorHelper.ObtenerRestriccionModificar(Me.Name)
                    End If
                Else
                    Dim Resp As MsgBoxResult
                    ' Str adds a leading space for non-negative numbers, so CA = 15 is passed as "
                    ' 15".
                    Resp = MsgBox("El Código: " & _mainForm.obtenernomProdXCodigo(_database, Str(CA)), MsgBoxStyle.Critical, "SISFacturación Pro")
                End If
            Case NOM_NOMBPROD
                If CA = 0 Then
                    If guardar_datos() = True Then
                        ApplyPermissionVisibility()
                    End If
                Else
                    Dim Resp As MsgBoxResult
                    Resp = MsgBox("El Código: " & _mainForm.obtenernomProdXCodigo(_database, Str(CA)), MsgBoxStyle.Critical, "SISFacturación Pro")
                End If
            Case NOM_PRECIO_LIMIT
                ' Deletion runs even when CA is nonzero, because this branch never checks it.
                DeleteLocalRecords()

                ApplyPermissionVisibility()
        End Select
    End Sub

    Public Sub guardar_TallaColores()
        Dim cadena1 As String

        ' 1. BORRAMOS LOS REGISTROS DE TACOL PARA EL PRODUCTO QUE SE ESTÁ ACTUALIZANDO
        Dim grab_BD = _database.GrabacionBD("Delete from tcProducTallaColor where TacolCodProduc=" & _productId)

        For Each precio As ProductVariant In _colorEntries
            ' 2. INSERTAMOS LOS REGISTROS DE TACOL PARA EL PRODUCTO QUE SE ESTÁ ACTUALIZANDO
            cadena1 = "insert into tcProducTallaColor (TacolCodProduc,TacolCodTalla,TacolCodColor,"
            cadena1 += "TacolPrecio1,TacolPrecio2,TacolPrecio2PorCant,TacolPrecio3,Tacoliva,TacolStock,TacolReferencia) "
            ' Barcode fills TacolCodTalla and Notes fills TacolCodColor; the later columns take
            ' BrandCode, PanelValue, Code, Sequence, Cost, WholesalePrice, SalePrice and Discount
            ' in that order.
            cadena1 += "values (" & _productId & "," & precio.Barcode & "," & precio.Notes & ","
            ' The comparison result is tested against True, so an empty BrandCode writes 0 and any
            ' other text, such as "12.5", is inserted as written.
            cadena1 += IIf(precio.BrandCode = "" = True, 0, precio.BrandCode) & "," & precio.PanelValue & "," & precio.Code & ","
            ' Only the last value, Discount into TacolReferencia, is wrapped in quotes; every
            ' other value goes into the statement unquoted.
            cadena1 += CStr(precio.Sequence) & "," & CStr(precio.Cost) & "," & CStr(precio.WholesalePrice) & "," & CStr(precio.SalePrice) & ",'" & CStr(precio.Discount) & "')"
            ' Each insert goes through Insert_BD_Local with _localSource and _isDirty, while the
            ' delete above goes straight through GrabacionBD.
            _database.Insert_BD_Local("tcProducTallaColor", cadena1, _localSource, _isDirty, "")
        Next


    End Sub

    Private Sub DeleteLocalRecords()
        Dim cadenasql As String

        ' The update writes cdbFalse into ProducEliminado for this product and is handed to
        ' Update_BD_Local together with a matching delete statement, cdbTrue and _revision.
        cadenasql = "Update tcProductos " _
        & "SET tcProductos.ProducEliminado = " & cdbFalse

        cadenasql = String.Concat(cadenasql, " Where tcProductos.ProducCodigo=" & _productId)


        _database.Update_BD_Local("tcProductos", cadenasql, _localSource, _isDirty, "Delete from tcProductos " _
       & "Where tcProductos.ProducCodigo=" & _productId, cdbTrue, "", "", "", _revision)

        ' The same delete statement is then passed to Delete_BD_Local.
        _database.Delete_BD_Local("tcProductos", _localSource, _isDirty, "Delete from tcProductos " _
       & "Where tcProductos.ProducCodigo=" & _productId)

        ' The grid is reloaded after both database calls and MostrarProducto then redraws the
        ' form, so the removed product is no longer listed.
        Me._mainForm.cargarGridProductos(_accessConnection, grid_Productos, _productBindingSource, True, True, True, True, True)
        MostrarProducto()
    End Sub

    Private Sub OnColorButtonClick(sender As Object, e As EventArgs)

        PickColor()

    End Sub
    Private Sub PickColor()
        Dim escogecolor As ColorDialog = New ColorDialog()
        Dim result As DialogResult = (escogecolor.ShowDialog)
        If result = DialogResult.OK Then
            ' ToArgb returns a signed integer that is converted to text implicitly; for example,
            ' pure red gives "-65536", which is what picColor.Tag stores.
            Dim ColorSeleccionado As String = escogecolor.Color.ToArgb
            If ColorSeleccionado.Length > 1 Then
                picColor.Tag = ColorSeleccionado
                picColor.BackColor = escogecolor.Color
                lblEjemploColor.BackColor = escogecolor.Color
                ' This is the same editing and auto-save gate used by ChooseImage and
                ' OnValueChanged.
                If Me._isEditing = True Then

                    If Me._autoSaveEnabled = True Then
                        Me.ModoCambios()

                    End If
                End If

            End If
        End If
    End Sub

    Private Sub OnImageButtonClick(sender As Object, e As EventArgs)
        ChooseImage()
    End Sub

    Private Sub ChooseImage()

        Dim OLeerImagen As OpenFileDialog = New OpenFileDialog

        OLeerImagen.Title = "Seleccionar Imagen"
        OLeerImagen.InitialDirectory = Application.StartupPath  'Le asignamos el path inicial
        OLeerImagen.Filter = "Archivos jpg (*.jpg)|*.jpg;|Archivos gif (*.gif)|*.gif"  'le indicamos los tipos de archivo que puede seleccionar
        OLeerImagen.FilterIndex = 3
        OLeerImagen.RestoreDirectory = True  'pide que restaure el directorio
        Dim result As DialogResult = (OLeerImagen.ShowDialog)
        If result = DialogResult.OK Then
            Dim PathImagen As String = OLeerImagen.FileName
            ' Paths of two characters or fewer are silently ignored.
            If PathImagen.Length > 2 Then
                Dim TamanyoOK As Boolean = IsValidImageFile(PathImagen)
                If TamanyoOK = True Then
                    ' The Tag keeps the source path, while Load displays the file.
                    picImagen.Tag = PathImagen
                    picImagen.Load(PathImagen)
                    If Me._isEditing = True Then
                        If Me._autoSaveEnabled = True Then
                            Me.ModoCambios()
                        End If
                    End If
                Else
                    Dim resp As MsgBoxResult
                    resp = MsgBox("El tamaño de la imagen excede a 0,5 Mb de acumulación para todos los productos", MsgBoxStyle.OkOnly, "SISFacturación Pro")
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' A file over 500 KB is rejected. For example, 512,000 bytes gives exactly 500 and passes,
    ''' while 513,024 bytes gives 501 and fails. A path that does not exist measures 0 and passes.
    ''' </summary>
    Private Function IsValidImageFile(ByVal rutaImagen As String) As Boolean
        Dim blTamOK As Boolean = True
        Dim dbPeso As Double
        dbPeso = getTamFile(rutaImagen)
        If dbPeso > 500 Then blTamOK = False

        Return blTamOK
    End Function
    Public Function getTamFile(ByVal path As String) As Double
        Dim fichero As New FileInfo(path)
        If fichero.Exists Then
            ' The size is given in KB, rounded to four decimals; for example, 1,536 bytes returns
            ' 1.5.
            Return Math.Round((fichero.Length / (1024)), 4)
        Else
            Return 0
        End If
    End Function

    Private Sub OnDecimalKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Comprobar As New Utilidades.Comprobaciones
        ' The character returned by textoNumerico replaces the typed one, and it receives the
        ' sender and _numericDigits to decide.
        e.KeyChar = Comprobar.textoNumerico(e.KeyChar, sender, _numericDigits)

    End Sub

    Private Sub OnDigitsKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim Comprobar As New Utilidades.Comprobaciones
        ' textoSoloNumeros works on the character alone, without the sender or a digit limit.
        e.KeyChar = Comprobar.textoSoloNumeros(e.KeyChar)

    End Sub
    Private Sub OnValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me._isEditing = True Then

            If Me._autoSaveEnabled = True Then
                Me.ModoCambios()

            End If
        End If
    End Sub

    Private Sub ShowColorPanel(sender As Object, e As EventArgs)

        frTallas.Visible = False
        frColores.Visible = False
        ' The price panels are closed through MostrarPanelesPrecios as if btCerrarPrecios had been
        ' clicked, before the colour frame is moved onto Panel1's position.
        MostrarPanelesPrecios(btCerrarPrecios, New System.EventArgs)

        frColores.Location = Panel1.Location

        frColores.Visible = True
        Panel1.Visible = True


        ' SetActiveStep marks the colour button as the current step in the menu.
        SetActiveStep(Nombres_Botones_Menu.BtColores)

    End Sub

    Private Sub ShowSizePanel(sender As Object, e As EventArgs)

        frTallas.Visible = False
        frColores.Visible = False
        MostrarPanelesPrecios(btCerrarPrecios, New System.EventArgs)

        ' The size frame takes the same spot as the colour frame, and only one of them stays
        ' visible.
        frTallas.Location = Panel1.Location

        frTallas.Visible = True
        Panel1.Visible = True

        SetActiveStep(Nombres_Botones_Menu.BtTalla)

    End Sub

    Private Sub ShowPricePanel(sender As Object, e As EventArgs)
        frTallas.Visible = False
        frColores.Visible = False
        frPrecios.Visible = False

        ' The price panel also hides frPrecios itself and refreshes the size/colour list grid
        ' before showing it again at Panel1's position.
        MuestraGridListaTallasColores(True)

        frPrecios.Location = Panel1.Location

        frPrecios.Visible = True
        Panel1.Visible = True

        SetActiveStep(Nombres_Botones_Menu.BtPrecio)


    End Sub

End Class
