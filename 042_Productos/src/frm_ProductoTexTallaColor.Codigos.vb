' Builds per-variant rows for a product sold in sizes and colors, looks products up by code or
' barcode, and handles the form's step buttons, license check, margin display and dialogs.
' FillRowsBySize and FillRowsByColor each append ProductVariant rows to _colorEntries, with child
' barcodes built by darcodigoHijo. SetActiveStep resets the four step buttons and stores
' _currentIndex, which BlinkStepButton reads to choose the button it toggles. _instance is set to
' Nothing both when the form closes and when the license check fails.
#Region "Imports"

Imports Productos.FuncionesGlobales
Imports Productos.Mantenimiento_Productos

#End Region


Partial Public Class frm_ProductoTexTallaColor
    Inherits Form

    ''' <summary>
    ''' Adds one variant per assigned size, with the size code first in the barcode and the parent
    ''' code second. Code holds the parent and PanelValue holds the size. For example, size 5 and
    ''' parent 123 give barcode "05123". Prices, cost, discount and sequence start at zero.
    ''' </summary>
    Private Sub FillRowsBySize(ByVal codigo_padre As Long)
        For Each item As PanelTactil.ObjetoPanel In _assignedSizes
            Dim campos As New ProductVariant()

            campos.Notes = ""
            campos.Barcode = darcodigoHijo(item.Valor.ToString, codigo_padre.ToString)
            campos.ProductId = _productId
            campos.Code = CStr(codigo_padre)
            campos.SalePrice = 0
            campos.WholesalePrice = 0
            campos.BrandCode = CStr(cbMarca.SelectedValue)
            campos.Discount = 0
            campos.Cost = 0
            campos.Sequence = 0
            campos.PanelValue = CStr(item.Valor)
            _colorEntries.Add(campos)
        Next

    End Sub

    ''' <summary>
    ''' Puts the parent code before the color code in the barcode, the reverse of FillRowsBySize.
    ''' Code holds the color and PanelValue holds the parent, also the reverse. For example, parent
    ''' 7 and color 12 give "0712".
    ''' </summary>
    Private Sub FillRowsByColor(ByVal codigo_padre As Long)
        For Each item As PanelTactil.ObjetoPanel In _assignedColors
            Dim campos As New ProductVariant()

            campos.Notes = ""
            campos.Barcode = darcodigoHijo(codigo_padre.ToString, item.Valor.ToString)
            campos.ProductId = _productId
            campos.Code = CStr(item.Valor)
            campos.SalePrice = 0
            campos.WholesalePrice = 0
            campos.BrandCode = CStr(cbMarca.SelectedValue)
            campos.Discount = 0
            campos.Cost = 0
            campos.Sequence = 0
            campos.PanelValue = CStr(codigo_padre)
            _colorEntries.Add(campos)
        Next

    End Sub

    ''' <summary>
    ''' Left-pads each part with "0" only when its trimmed length is exactly 1, then joins the two
    ''' parts. For example, ("3", "15") gives "0315", and ("123", "4") gives "12304". An empty part
    ''' adds nothing.
    ''' </summary>
    Public Function darcodigoHijo(ByVal codTalla As String,
                                  ByVal codColor As String) As String
        Dim codigo As String = ""

        If Len(Trim(codTalla)) = 1 Then
            codigo = codigo & "0" & codTalla
        Else
            codigo = codigo & codTalla

        End If

        If Len(Trim(codColor)) = 1 Then
            codigo = codigo & "0" & codColor
        Else
            codigo = codigo & codColor
        End If

        Return codigo
    End Function

    ''' <summary>
    ''' Tries three lookups in order and stops at the first that returns a row. The first matches
    ''' the product code or a child barcode joined to its product. The second checks the
    ''' child-barcode table alone and clears talla and color. The third uses the talla and color
    ''' values the caller passed in. An empty codigo returns False and leaves all ByRef outputs
    ''' unchanged.
    ''' </summary>
    Public Function comprobarCodBarrasTC(ByVal codigo As String,
                                         ByRef nombre As String,
                                         ByRef talla As String,
                                         ByRef color As String) As Boolean
        Dim todo_Ok As Boolean = False

        If codigo <> "" Then

            ' Single quotes in codigo are doubled so the value stays inside its SQL string
            ' literal.
            Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT nombre FROM " & nombreTablaBD & " WHERE codigo = '" & Replace(codigo, "'", "''") &
                "' UNION SELECT nombre FROM " & nombreTablaBD & " INNER JOIN " & nombreTablaBD_CodigosBarrasHIJOS & " On " & nombreTablaBD_CodigosBarrasHIJOS & ".codigo=" & nombreTablaBD & ".codigo WHERE cbarrasHijo='" & Replace(codigo, "'", "''") & "'")

            If dr.Read Then
                nombre = dr(campoNombre)
                todo_Ok = True
            Else

                dr = _database.ConsultaBD_DataTableReader("SELECT * FROM " & nombreTablaBD_CodigosBarrasHIJOS & " WHERE cbarrasHijo='" & Replace(codigo, "'", "''") & "'")

                If dr.Read Then
                    nombre = dr(campoNombre)
                    talla = ""
                    color = ""
                    todo_Ok = True

                Else
                    ' The second branch of this UNION ignores codigo and filters only on the
                    ' incoming size and color. Callers must therefore set talla and color before
                    ' the call for this step to match.
                    dr = _database.ConsultaBD_DataTableReader("SELECT nombre,codigoTalla,codigoColor FROM " & nombreTablaBD & " WHERE codigo = '" & Replace(codigo, "'", "''") &
                        "' UNION SELECT nombre,codigoTalla,codigoColor FROM " & nombreTablaBD & " INNER JOIN " & nombreTablaBD_CodigosBarrasHIJOS & " On " & nombreTablaBD_CodigosBarrasHIJOS & ".codigo=" & nombreTablaBD & ".codigo " &
                        " WHERE " & nombreTablaBD_CodigosBarrasHIJOS & ".codigoTalla = '" & Replace(talla, "'", "''") & "' AND " & nombreTablaBD_CodigosBarrasHIJOS & ".codigoColor = '" & Replace(color, "'", "''") & "'")

                    If dr.Read Then
                        nombre = dr(campoNombre)
                        talla = dr(campoCodigoTalla)
                        color = dr(campoCodigoColor)
                        todo_Ok = True

                    End If

                End If

            End If

        End If

        Return todo_Ok

    End Function

    Private Sub HandleControlAdded(sender As Object, e As ControlEventArgs)

    End Sub

    Private Sub OpenRegionalConfig(sender As Object, e As EventArgs)
        Dim c As New ConfRegional.frm_Principal(_accessConnection, _companyName, _currentBarcode, _resizeHelper, _licenseFile)
        c.Show()
    End Sub

    ''' <summary>
    ''' When the license is invalid, shows the expiry notice modally, clears _instance and closes
    ''' the form.
    ''' </summary>
    Private Sub CheckLicenseOnLoad(sender As Object, e As EventArgs)
        If IsLicenseValid() = False Then
            Dim m As New Avisos.frmModCaducado(_accessConnection, _companyName, _currentBarcode, _resizeHelper, _licenseFile)
            m.ShowDialog()
            _instance = Nothing
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Only license type 1 is checked against its dates, and every other type counts as valid. CDbl
    ''' throws if the license type text is not numeric.
    ''' </summary>
    Private Function IsLicenseValid() As Boolean
        Dim devolver As Boolean = True
        Dim tipoLic As String = _licenseHelper.ObtenerTipoLic
        If CDbl(tipoLic) = 1 Then
            devolver = _licenseHelper.ComprobarFechas(tipoLic)

        End If
        Return devolver
    End Function

    ''' <summary>
    ''' Returns the name column of the matching product, or "" when there is no row or the value is
    ''' DBNull.
    ''' </summary>
    Private Function LookupFieldByCode(ByVal codigoProducto As String) As String
        Dim nombre As String = ""

        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT " & nombreTablaBD & ".*  FROM " & nombreTablaBD & " WHERE codigo = " & LiteralCodigo(codigoProducto))
        If dr.Read Then
            nombre = IIf(IsDBNull(dr(campoNombre)), "", dr(campoNombre))
        End If

        Return nombre
    End Function

    ''' <summary>
    ''' Same lookup pattern as LookupFieldByCode, but it returns codigoPadre.
    ''' </summary>
    Private Function LookupFieldByKey(ByVal codigoProducto As String) As String
        Dim nombre As String = ""

        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT codigoPadre FROM " & nombreTablaBD & " WHERE codigo = " & LiteralCodigo(codigoProducto))
        If dr.Read Then
            nombre = IIf(IsDBNull(dr("codigoPadre")), "", dr("codigoPadre"))
        End If

        Return nombre
    End Function

    ''' <summary>
    ''' Numeric codes are written unquoted in invariant form, so " 0042 " becomes 42. Any other text
    ''' is quoted with its quotes doubled, so A'1 becomes 'A''1'. A Nothing code becomes '' through
    ''' the &amp; "" concatenation.
    ''' </summary>
    Private Shared Function LiteralCodigo(ByVal codigoProducto As String) As String
        Dim numero As Long
        If Long.TryParse(Trim(codigoProducto), Global.System.Globalization.NumberStyles.Integer, Global.System.Globalization.CultureInfo.InvariantCulture, numero) Then
            Return numero.ToString(Global.System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(codigoProducto & "", "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Enters change mode only while editing with auto-save enabled, the same guard
    ''' ClearImageOnChange uses.
    ''' </summary>
    Private Sub ApplyChangeModeIfEnabled(sender As Object, e As EventArgs)
        If _isEditing Then
            If _autoSaveEnabled Then
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Flips the button for _currentIndex between the base color (taken from cmd_Salir) and the
    ''' focus color. An index outside 0–3 leaves every button unchanged.
    ''' </summary>
    Private Sub BlinkStepButton(sender As Object,
                                e As EventArgs)
        Dim bot As Button = Nothing
        Select Case _currentIndex
            Case 0
                bot = btDatosProducto
            Case 1
                bot = btcolores
            Case 2
                bot = btTallas
            Case 3
                bot = btPrecios
        End Select


        If (bot Is Nothing) = False Then
            If bot.BackColor = Me.cmd_Salir.BackColor Then
                bot.BackColor = _colorHelper.ObtenerColor_Foco
            Else
                bot.BackColor = Me.cmd_Salir.BackColor
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while fm_boton is hidden. The timer is stopped while all four buttons go back
    ''' to the base color, then restarted, so only the new step blinks.
    ''' </summary>
    Private Sub SetActiveStep(intentos As Integer)
        If fm_boton.Visible = False Then Exit Sub
        tmrPasos.Enabled = False
        Me.btDatosProducto.BackColor = Me.cmd_Salir.BackColor
        Me.btcolores.BackColor = Me.cmd_Salir.BackColor
        Me.btTallas.BackColor = Me.cmd_Salir.BackColor
        Me.btPrecios.BackColor = Me.cmd_Salir.BackColor
        _currentIndex = intentos
        tmrPasos.Enabled = True


    End Sub

    ''' <summary>
    ''' Opens the color, size and price panels only when fm_boton is visible. Otherwise it warns
    ''' that no name is set and moves focus to the name box.
    ''' </summary>
    Private Sub ToggleStepPanels(sender As Object, e As EventArgs)
        If fm_boton.Visible = True Then
            Me.frColores.Visible = True
            Me.frTallas.Visible = True
            MostrarPanelesPrecios(btCerrarPrecios, Nothing)
            Me.Panel1.Visible = True

        Else
            MsgBox(Not_Nombre_establecido, MsgBoxStyle.Exclamation, Not_Nombre_establecido)
            Me.txtnombre.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Runs only when the grid has more than one row. The confirmation dialog is placed from the
    ''' form's position plus the two nested frames, with a fixed 220-pixel vertical offset.
    ''' </summary>
    Private Sub DeleteSelectedBarcode(sender As Object, e As DataGridViewCellEventArgs)

        If Me.grid_Codigos.RowCount > 1 Then

            Dim Posicion As Point

            Posicion.Y = Me.Top + fr_NuevoCodigo.Top + Me.fr_NuevoCodigo_2.Top + 220
            Posicion.X = Me.Left + fr_NuevoCodigo.Left + Me.fr_NuevoCodigo_2.Left
            Dim tamano As Size = Me.fr_NuevoCodigo_2.Size

            Dim f As New frmEliminarCBarras(_accessConnection, Posicion, tamano, _resizeHelper, _colorHelper, Me.grid_Codigos.CurrentRow.Cells(cCodigoBarras).Value)

            If f.ShowDialog() = DialogResult.OK Then
                ' The barcode is read again from the current row after the dialog closes, and
                ' deletion happens only on OK.
                _mainForm.EliminarCodigoBarras(_database, _accessConnection, Me.grid_Codigos.CurrentRow.Cells(cCodigoBarras).Value, _productId, Me.grid_Codigos, _localSource, _isDirty)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The margin is the absolute difference, not a percentage. For example, price 25 and cost 10
    ''' give 15.00, formatted with the current culture. Text that is not numeric leaves it as it is.
    ''' </summary>
    Private Sub UpdateMargin(sender As Object, e As EventArgs)
        ' TriState.UseDefault takes the leading-digit, negative-sign and grouping format from the
        ' regional settings.
        If IsNumeric(txtCosteTC.Text) And IsNumeric(txtPrecioTC.Text) Then
            txtmargen.Text = FormatNumber(CDbl(txtPrecioTC.Text) - CDbl(txtCosteTC.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        End If
    End Sub

    Private Sub HandleReservedEvent(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Clearing _instance on every close keeps it from pointing at a disposed form.
    ''' </summary>
    Private Sub ClearInstanceOnClose(sender As Object, e As FormClosingEventArgs)
        _instance = Nothing
    End Sub


    ''' <summary>
    ''' With editing and auto-save on, removes the image and clears its Tag together, then enters
    ''' change mode.
    ''' </summary>
    Private Sub ClearImageOnChange(sender As Object, e As EventArgs)
        If _isEditing Then
            If _autoSaveEnabled Then
                Me.picImagen.Image = Nothing
                Me.picImagen.Tag = ""
                ModoCambios()
            End If
        End If
    End Sub

    Private Sub SearchSectionByName(sender As Object, e As EventArgs)

        CargarSecciones(Me.txtBuscaNomSeccion.Text)

    End Sub

    Private Sub SearchSupplierByName(sender As Object, e As EventArgs)
        CargarProveedores(Me.txtBuscaNombreProv.Text)
    End Sub

    ''' <summary>
    ''' Places the print dialog 10 pixels right of the print button and 80 pixels above the form's
    ''' bottom, with a fixed 300×50 size. CInt throws an overflow error if _productId exceeds the
    ''' Integer range.
    ''' </summary>
    Private Sub OpenLabelPrintDialog(sender As Object, e As EventArgs)

        Dim redimensionar As New CodigoBarras.Redimensionar(_accessConnection, _companyName, _currentBarcode)


        Dim Posicion As New System.Drawing.Point(Me.cmdImprimirEtiqueta.Left + Me.cmdImprimirEtiqueta.Width + 10, Me.Height - 20 - 60)
        Dim tamano As New System.Drawing.Size(300, 50)

        Dim f As New CodigoBarras.frmImprimirProductos(_accessConnection, _companyName, _currentBarcode, redimensionar, _licenseFile, Posicion, tamano, CInt(Me._productId), True)

        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Plain data row for one variant. What Code and PanelValue hold depends on which Fill method
    ''' created it.
    ''' </summary>
    Private Class ProductVariant
        Public ProductId As Long
        Public Barcode As String
        Public Notes As String
        Public BrandCode As String
        Public PanelValue As String
        Public Code As String
        Public Sequence As Integer
        Public Cost As Double
        Public SalePrice As Double
        Public WholesalePrice As Double
        Public Discount As Double
    End Class

End Class
