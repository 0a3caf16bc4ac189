' Saves the regional settings form and builds its panel of flag buttons. The Accept handler checks
' the decimals field and blocks the save in one case: the report setting is "predeterminado", a
' different number format is chosen, and TIENDA already holds a date in the current year.
' Otherwise it calls guardar_datos and closes the form. guardar_datos writes PARAMETROSTIENDA,
' CONFREGIONAL, Configuracion and the three Divisas rows from the fields, and moves PROXFACTURA,
' PROXALBARAN and PROXBOLETA only past the highest number the Ultimo* functions find. LoadFlags
' and CrearObjetoPanel make one panel button per flag row, each holding its FlagItem as its value.
Imports System.IO
Imports PanelTactil
Imports System.Data.OleDb
Imports Utilidades
Imports System.Globalization

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Sub OnHelpClick(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim cNom As String
        cNom = ""
        If _dbName = EmbeddedResources.EncodedStringTable.DecodeString(4528) Then cNom = "_CS"
        ' The help file name is the title lower-cased with spaces removed. "Conf Regional" opens
        ' "\Ayudaconfregional.html" in the startup folder. The "_CS" suffix is passed only for one
        ' database name.
        _resizer.AbrirAyuda(cNom, Application.StartupPath & "\Ayuda" & LCase(Replace(lblTitulo.Text, " ", "")) & ".html")
    End Sub
    ''' <summary>
    ''' Only txtFormatoNumFactura is wired to this handler and to the LostFocus one below. sender is
    ''' late bound, so any control added to these handlers must expose BackColor.
    ''' </summary>
    Private Sub ApplyFocusColor(sender As Object, e As EventArgs) Handles txtFormatoNumFactura.GotFocus
        sender.BackColor = _colorizer.ObtenerColor_Foco
    End Sub
    Private Sub ApplyTextBoxColor(sender As Object, e As EventArgs) Handles txtFormatoNumFactura.LostFocus
        sender.BackColor = _colorizer.ObtenercolorTextBox
    End Sub
    ''' <summary>
    ''' Places the fm_boton frame on the top edge, 10 pixels to the right of the help button, and
    ''' shows it.
    ''' </summary>
    Public Sub ModoCambios()
        fm_boton.Top = 0
        fm_boton.Left = Me.cmd_Ayuda.Left + Me.cmd_Ayuda.Width + 10
        fm_boton.Visible = True
    End Sub
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        HideButtonAndShowRegional()
    End Sub
    ''' <summary>
    ''' Hiding the frame comes first, and MostrarConfRegional then reloads the fields from storage,
    ''' so Cancel throws away any edits not yet saved.
    ''' </summary>
    Private Sub HideButtonAndShowRegional()
        fm_boton.Visible = False
        MostrarConfRegional()
    End Sub
    Private Sub OnAcceptClick(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' An empty field skips the range check. Non-numeric text (the key filter lets a paste
        ' through) is rejected like "3", and focus returns to the field.
        If txtNumDecimales.Text.Length > 0 Then
            ' OrElse stops CInt from running on text that is not numeric. A negative value such as
            ' "-1" passes this check, because -1 is not greater than 2.
            If Not IsNumeric(txtNumDecimales.Text) OrElse CInt(txtNumDecimales.Text) > 2 Then
                MsgBox("El número máximo de decimales es 2.", MsgBoxStyle.Information, "Aviso")
                txtNumDecimales.Focus()
                Exit Sub
            End If
        End If

        'comprobamos si se actualizan los números de factura
        Dim formato As String
        formato = ""
        ' With no flag selected, formato stays empty, and the invoice-number check below is
        ' skipped.
        If _selectedFlag Is Nothing Then
        Else
            formato = _selectedFlag.Key
        End If

        ' Example: with _reportFilePath "Predeterminado" and a selected key other than
        ' "predeterminado", the save stops whenever ExisteAlgunaFacturaEnviadaEsteAnio finds a
        ' date in this year. The comparison ignores case, so "PREDETERMINADO" counts as the same
        ' value.
        If _reportFilePath.Length > 0 AndAlso formato.Length > 0 Then
            If _reportFilePath.ToLower = "predeterminado" Then
                If _reportFilePath.ToLower <> formato.ToLower Then
                    If ExisteAlgunaFacturaEnviadaEsteAnio() Then
                        MsgBox("Se va a actualizar los números de factura. Con este cambio, el software reiniciará el contador de facturas y no podrá enviar facturas en el mismo año que se hayan enviado ya facturas.", MsgBoxStyle.Information, "Aviso")
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' guardar_datos returns True on every path shown, so the form closes after each save that
        ' does not throw.
        If guardar_datos() = True Then
            _instance = Nothing
            Me.Close()
        End If
    End Sub
    Public Function ExisteAlgunaFacturaEnviadaEsteAnio() As Boolean
        ' Every TIENDA row is scanned, and the function returns True at the first date found in
        ' the current year.
        Dim sSQL As String = "SELECT FECHAFACTURA, FECHAFACTURAR FROM TIENDA"
        Dim dt As DataTable = _database.ConsultaBD_DataTable(sSQL)
        Dim anioActual As Integer = DateTime.Now.Year

        For Each fila As DataRow In dt.Rows
            ' Evaluamos FECHAFACTURA
            If Not IsDBNull(fila("FECHAFACTURA")) Then
                Dim fechaFactStr As String = CStr(fila("FECHAFACTURA")).Trim()
                Dim fechaFactValida As DateTime
                ' Only trimmed text in exactly yyyy-MM-dd form parses. A null value, or a value in
                ' another layout such as day/month/year, is skipped and never counts as this year.
                If DateTime.TryParseExact(fechaFactStr, "yyyy-MM-dd",
                                           CultureInfo.InvariantCulture,
                                           DateTimeStyles.None,
                                           fechaFactValida) Then
                    If fechaFactValida.Year = anioActual Then
                        Return True
                    End If
                End If
            End If

            ' Evaluamos FECHAFACTURAR
            If Not IsDBNull(fila("FECHAFACTURAR")) Then
                Dim fechaFacturaStr As String = CStr(fila("FECHAFACTURAR")).Trim()
                Dim fechaFacturaValida As DateTime
                If DateTime.TryParseExact(fechaFacturaStr, "yyyy-MM-dd",
                                           CultureInfo.InvariantCulture,
                                           DateTimeStyles.None,
                                           fechaFacturaValida) Then
                    If fechaFacturaValida.Year = anioActual Then
                        Return True
                    End If
                End If
            End If
        Next

        ' This point is reached only when no row has a parsable date in the current year, and that
        ' includes an empty table.
        Return False
    End Function
    Public Function guardar_datos() As Boolean
        Dim valor_colTabla As String
        Dim Valor As String
        Dim Idiomaimp As Boolean = False

        Dim idFiscal As String = IIf(IsDBNull(txtidFiscal.Text), EmbeddedResources.EncodedStringTable.DecodeString(3284), txtidFiscal.Text)

        valor_colTabla = ""
        ' Without a selected flag, both FORMATONUMFACTURA and NUMFACTURA are left out of the
        ' insert. NUMFACTURA goes in unquoted, as a number.
        If _selectedFlag Is Nothing Then
        Else
            valor_colTabla = "FORMATONUMFACTURA='" & _selectedFlag.Key & "',"
            valor_colTabla = valor_colTabla & "NUMFACTURA=" & _selectedFlag.Value & ","
        End If

        ' Single quotes in user text are doubled so they stay inside the SQL literal. For example,
        ' O'Neil is stored as 'O''Neil'.
        valor_colTabla = valor_colTabla & "DIVISA=" & "'" & Replace(CStr(divisa.SelectedItem), "'", "''") & "',"
        valor_colTabla = valor_colTabla & "SIMBOLOMON=" & "'" & Replace(txtSimbolo.Text, "'", "''") & "',"
        valor_colTabla = valor_colTabla & "NOMBREIMPUESTO=" & "'" & Replace(txtNomImpuesto.Text, "'", "''") & "',"
        valor_colTabla = valor_colTabla & "IDFISCALTIENDA=" & "'" & Replace(idFiscal, "'", "''") & "',"
        valor_colTabla = valor_colTabla & "FORMATEONUMFACT=" & "'" & Replace(txtFormatoNumFactura.Text, "'", "''") & "',"
        ' Concatenating the Boolean stores the text "True" or "False". FORMATOIMPO below stores
        ' "0" for the 12-hour option and "1" otherwise.
        valor_colTabla = valor_colTabla & "VISUALIMPO=" & "'" & optSi_SegundoImp.Checked & "',"
        valor_colTabla = valor_colTabla & "FORMATOIMPO=" & "'" & IIf(opt12h.Checked = True, "0", "1") & "',"

        ' The parameters for _companyId are deleted and then inserted again from the list built
        ' above, so each save writes the whole set rather than single columns.
        _database.Delete_BD_Local("PARAMETROSTIENDA", _companyId, False, "")
        _database.Insert_BD_Local("PARAMETROSTIENDA", valor_colTabla, _companyId, False, "")

        ' CONFREGIONAL es de donde MostrarConfRegional lee los decimales.
        _database.Update_BD_Local("CONFREGIONAL", "Decimales=" & txtNumDecimales.Text & ",", _companyId, False, "", False, "", "", "", -1L)
        'Grabamos con los decimales como parametro porque sino el tactil no se actualiza con los decimales elegido
        Valor = "NUMDECIMALES='" & txtNumDecimales.Text & "',"
        ' The COL_PUNIT fragment has no trailing comma, unlike every other fragment passed to the
        ' update helpers.
        If optQuitar_Punit.Checked = True Then
            Valor = Valor + "COL_PUNIT='S'"
        Else
            Valor = Valor + "COL_PUNIT='N'"
        End If
        _database.Update_BD_Local("Configuracion", Valor, _companyId, False, "", False, "", "", "", -1L)

        Dim oData2 As DataTableReader
        ' Only the first TIENDA row is read. If the table is empty, PROXFACTURA is left alone.
        oData2 = _database.ConsultaBD_DataTableReader("SELECT PROXFACTURA FROM TIENDA")
        If oData2.Read Then
            ' The move happens only when the typed start is above the highest stored number.
            ' Example: with a highest invoice of 120, typing 121 asks for confirmation, while
            ' typing 120 shows the error. Answering No, or getting the error, does not stop the
            ' rest of the save.
            If (oData2("PROXFACTURA") <> txtFactInicial.Text) Then
                If UltimoNumFactura() < CType(txtFactInicial.Text, Long) Then
                    Dim respSino = MsgBox("Se va a actualizar el sufijo de Numero Factura a partir del próximo número, ¿Desea continuar?", MsgBoxStyle.YesNo, "Confirmación")
                    If respSino = vbYes Then
                        Dim Sql1 As String = "PROXFACTURA='" & txtFactInicial.Text & "',"
                        Dim entrada_join As String = "ID='" & idTienda & "'"
                        ' The update is keyed by the TIENDA ID from idTienda with an empty company
                        ' id, so it targets that row rather than a company.
                        _database.Update_BD_Local("TIENDA", Sql1, "", False, entrada_join, False, "", "", "", -1L)
                    End If
                Else
                    MsgBox("El número de factura a partir del cual quiere actualizar ya existe", MsgBoxStyle.Critical, "Error")
                End If
            End If
        End If
        ' This follows the same rule as the invoice block above, using UltimoNumAlbaran and
        ' txtAlbInicial.
        oData2 = _database.ConsultaBD_DataTableReader("SELECT PROXALBARAN FROM TIENDA")
        If oData2.Read Then
            If (oData2("PROXALBARAN") <> txtAlbInicial.Text) Then
                If UltimoNumAlbaran() < CType(txtAlbInicial.Text, Long) Then
                    Dim respSino = MsgBox("Se va a actualizar el sufijo de Numero Albaran a partir del próximo número, ¿Desea continuar?", MsgBoxStyle.YesNo, "Confirmación")
                    If respSino = vbYes Then
                        Dim Sql1 As String = "PROXALBARAN='" & txtAlbInicial.Text & "',"
                        Dim entrada_join As String = "ID='" & idTienda & "'"
                        _database.Update_BD_Local("TIENDA", Sql1, "", False, entrada_join, False, "", "", "", -1L)
                    End If
                Else
                    MsgBox("El número de albaran a partir del cual quiere actualizar ya existe", MsgBoxStyle.Critical, "Error")
                End If
            End If
        End If
        ' This follows the same rule again, using UltimoNumBoleta and txtBoletaInicial.
        oData2 = _database.ConsultaBD_DataTableReader("SELECT PROXBOLETA FROM TIENDA")
        If oData2.Read Then
            If (oData2("PROXBOLETA") <> txtBoletaInicial.Text) Then
                If UltimoNumBoleta() < CType(txtBoletaInicial.Text, Long) Then
                    Dim respSino = MsgBox("Se va a actualizar el sufijo de Numero Boleta a partir del próximo número, ¿Desea continuar?", MsgBoxStyle.YesNo, "Confirmación")
                    If respSino = vbYes Then
                        Dim Sql1 As String = "PROXBOLETA='" & txtBoletaInicial.Text & "',"
                        Dim entrada_join As String = "ID='" & idTienda & "'"
                        _database.Update_BD_Local("TIENDA", Sql1, "", False, entrada_join, False, "", "", "", -1L)
                    End If
                Else
                    MsgBox("El número de boleta a partir del cual quiere actualizar ya existe", MsgBoxStyle.Critical, "Error")
                End If
            End If
        End If
        ' An empty rate field is saved as 1. Rows 1 and 2 get only the rate, and row 3 also gets a
        ' name and symbol, as "name/symbol" in Moneda. They go to the Divisas rows MostrarConfRegional reads.
        Valor = "Cotizacion=" & CDbl(IIf(txtCotEuro.Text = "", 1, txtCotEuro.Text)).ToString(CultureInfo.InvariantCulture) & ","
        ' CDbl reads the field in the current culture, and InvariantCulture writes it with a
        ' point. So "1,5" under a comma-decimal culture is saved as Cotizacion=1.5.
        Dim entrada_join_m1 As String = "id=1"
        _database.Update_BD_Local("Divisas", Valor, "", False, entrada_join_m1, False, "", "", "", -1L)

        Valor = "Cotizacion=" & CDbl(IIf(txtCotDolar.Text = "", 1, txtCotDolar.Text)).ToString(CultureInfo.InvariantCulture) & ","
        Dim entrada_join_m2 As String = "id=2"
        _database.Update_BD_Local("Divisas", Valor, "", False, entrada_join_m2, False, "", "", "", -1L)

        ' Name "Sol" with symbol "S/" is stored as Moneda 'Sol/S/'. Both parts have their quotes
        ' doubled before they are joined.
        _database.GrabacionBD("UPDATE Divisas SET Cotizacion=" & CDbl(IIf(txtCotOtro.Text = "", 1, txtCotOtro.Text)).ToString(CultureInfo.InvariantCulture) & ",Moneda='" & Replace(txtNomMoneda.Text, "'", "''") & "/" & Replace(txtSimboloOtro.Text, "'", "''") & "' WHERE id=3")

        Return True
    End Function
    ''' <summary>
    ''' PATINDEX finds the first character that is neither a digit nor a hyphen, and the text after
    ''' it is cast to int. Example: "F0015" gives 15. "0015" has no such character, so PATINDEX
    ''' returns 0, the whole string is kept, and the result is also 15. Sorting descending puts the
    ''' highest TIPO '01' number first.
    ''' </summary>
    Public Function UltimoNumFactura() As Long
        'ACTUALIZAR NUMERO DE FACTURA
        Dim valor As Long = 0
        Dim oData As DataTableReader
        oData = _database.ConsultaBD_DataTableReader("SELECT F.NUMFACTURA FROM " +
            "(SELECT CAST(SUBSTRING(NUMFACTURA, PATINDEX('%[^-0-9]%', NUMFACTURA) +1," +
            "LEN(NUMFACTURA) - PATINDEX('%[^-0-9]%', NUMFACTURA)) AS int) AS NUMFACTURA FROM FACTURAS " +
            "WHERE TIPO='01') AS F ORDER BY NUMFACTURA DESC")
        ' Both an empty result and a null in the first row give 0, so any typed start of 1 or more
        ' counts as new.
        If oData.Read Then
            If IsDBNull(oData("NUMFACTURA")) Then valor = 0 Else valor = CType(oData("NUMFACTURA"), Long)
        End If
        Return valor
    End Function
    Public Function UltimoNumAlbaran() As Long
        'ACTUALIZAR NUMERO DE FACTURA
        Dim valor As Long = 0
        Dim oData As DataTableReader
        ' Only the first row's NUMFACTURA column is read, with no null check. The result is 0 when
        ' no row comes back.
        oData = _database.ConsultaBD_DataTableReader(EmbeddedResources.EncodedStringTable.DecodeString(7518))
        If oData.Read Then
            valor = CType(oData("NUMFACTURA"), Long)
        End If
        Return valor
    End Function
    Public Function UltimoNumBoleta() As Long
        'ACTUALIZAR NUMERO DE FACTURA
        Dim valor As Long = 0
        Dim oData As DataTableReader
        ' This is the same extraction as UltimoNumFactura, restricted to TIPO '10' rows.
        oData = _database.ConsultaBD_DataTableReader("SELECT B.NUMFACTURA FROM " +
            "(SELECT CAST(SUBSTRING(NUMFACTURA, PATINDEX('%[^-0-9]%', NUMFACTURA) +1," +
            "LEN(NUMFACTURA) - PATINDEX('%[^-0-9]%', NUMFACTURA)) AS int) AS NUMFACTURA FROM FACTURAS " +
            "WHERE TIPO='10') AS B ORDER BY NUMFACTURA DESC")
        If oData.Read Then
            If IsDBNull(oData("NUMFACTURA")) Then valor = 0 Else valor = CType(oData("NUMFACTURA"), Long)
        End If
        Return valor
    End Function
    ''' <summary>
    ''' Código de la tienda cuyos próximos números se actualizan: el ID de la fila de TIENDA que
    ''' guardar_datos lee.
    ''' </summary>
    Private Function idTienda() As String
        Dim oData As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT ID FROM TIENDA")
        ' When TIENDA has no rows, the empty string is returned, so the ID='' filter in
        ' guardar_datos matches no row.
        If oData.Read Then Return oData("ID").ToString
        Return ""
    End Function

    ''' <summary>
    ''' Each row of TRADUCIRPANELBANDERAS, read in ORDEN order, becomes a FlagItem whose Key is
    ''' NOMBRE and whose Value is IDIOMA, shown as one button.
    ''' </summary>
    Private Sub LoadFlags()
        Dim ListaBanderas As New List(Of Object)
        Dim objBandera As ObjetoPanel
        'Cargamos un panel
        Dim consultaSQL As String
        consultaSQL = "SELECT NOMBRE, IDIOMA FROM TRADUCIRPANELBANDERAS ORDER BY ORDEN"
        Dim mdAdaptador As New System.Data.OleDb.OleDbDataAdapter(consultaSQL, _mainConnection)
        ' Reset clears every table already in the shared _dataSet before BANDERAS is filled, so
        ' nothing else should rely on its earlier contents.
        _dataSet.Reset()
        mdAdaptador.Fill(_dataSet, "BANDERAS")
        Dim rsbanderas As DataRow
        For Each rsbanderas In _dataSet.Tables("BANDERAS").Rows
            Dim valor As New frm_Principal.FlagItem(rsbanderas("NOMBRE").ToString, rsbanderas("IDIOMA").ToString)
            objpanel_Bandera = New ObjetoPanel
            ' 9 is the button font size in points. The ObjetoPanel made on the line above is
            ' replaced right away by the one CrearObjetoPanel returns.
            objpanel_Bandera = CrearObjetoPanel(valor, 9)
            ' Each button raises ClickBoton to UpdateFromPanelValue. The FlagItem it carries in
            ' Valor is what identifies the clicked flag.
            AddHandler objpanel_Bandera.ClickBoton, AddressOf UpdateFromPanelValue
            ListaBanderas.Add(objpanel_Bandera)
        Next
        ' The panel receives all buttons at once, in the order of the query.
        Me.panelBanderas.MostrarLista(ListaBanderas)
    End Sub
    Public Function CrearObjetoPanel(ByVal valor As Object, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim Objeto As New PanelTactil.ObjetoPanel
        Dim bandera As frm_Principal.FlagItem = CType(valor, frm_Principal.FlagItem)
        Objeto = New PanelTactil.ObjetoPanel
        ' Value is an image file name, looked up in the Imagenes folder one level above the
        ' startup folder.
        If Not IsDBNull(bandera.Value) Then
            If bandera.Value.Length > 0 Then
                ' A missing file leaves the button without an image. The label still shows Key, so
                ' the flag stays selectable.
                If File.Exists(Application.StartupPath & "\..\Imagenes\" & bandera.Value) Then
                    Objeto.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\..\Imagenes\" & bandera.Value)
                End If
            End If

        End If
        Objeto.MostrarImagen = True
        Objeto.VisibleLabel = True
        Objeto.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        Objeto.ColorLetraLabel = lblTitulo.ForeColor
        Objeto.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
        Objeto.FuenteTextoBoton = New Font(EmbeddedResources.EncodedStringTable.DecodeString(172), tamLetra, FontStyle.Bold)
        Objeto.TextoLabel = bandera.Key
        Objeto.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right Or AnchorStyles.Left
        ' The whole FlagItem is stored as the button's value, so a click handler can read both Key
        ' and Value without another query.
        Objeto.Valor = bandera
        CrearObjetoPanel = Objeto
    End Function

End Class
