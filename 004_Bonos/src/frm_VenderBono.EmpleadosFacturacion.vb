' Builds the touch-panel buttons for reception employees, records the employee the user picks, and
' writes invoice, voucher and gift-card records through `_database`. `LoadEmployeePanels` fills
' `panelEmpleados` with one `ObjetoPanel` per employee, each holding a `VoucherData` in `Valor`.
' `OnEmployeePanelClick` reads that data back into `_giftCardNumber` and `_displayText`.
' `SaveSale` later writes those two fields as the employee ID and name. The billing helpers build
' SQL text by concatenation and pass it to `Insert_BD_Local`, `Update_BD_Local` or
' `ConsultaBD_DataTableReader`.
Imports Utilidades
Imports PanelTactil
Imports Caja

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Empleados"
    Private Sub LoadEmployeePanels()
        Dim participantes As Integer = 0
        Dim listaObjetosPanel As New List(Of Object)

        ' Only employees with `TipoRecep=1` are read, and the buttons appear in `Orden` order.
        Dim dr_Empleados As DataTableReader = _database.ConsultaBD_DataTableReader(_Select & _From & "EMple1" & _Where & "eMple1.TipoRecep=1" & _ordenar & "eMple1.Orden")

        While dr_Empleados.Read
            objPanel_Empleado = New ObjetoPanel

            If IsDBNull(dr_Empleados("Imagen")) = False Then
                ' A picture is loaded only when the stored name is longer than 4 characters and
                ' the file exists in the `Empleados` folder under the startup path. Otherwise the
                ' button has no image.
                If dr_Empleados("Imagen").ToString.Length > 4 Then
                    If IO.File.Exists(Application.StartupPath & "\Empleados\" & dr_Empleados("Imagen")) = True Then
                        'AGREGA LA RUTA COMPLETA DE LA IMAGEN DESDE LA BASE DE DATOS
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\Empleados\" & dr_Empleados("Imagen"))
                    End If
                End If
            End If

            ' A colour text longer than 8 characters is parsed as an Integer ARGB value, and
            ' `Integer.Parse` throws if that text is not numeric. Shorter or empty values get the
            ' scheme's button background colour.
            If dr_Empleados("colorBoton").ToString.Length > 8 Then
                objPanel_Empleado.ColorBoton = (Color.FromArgb(Integer.Parse(dr_Empleados("colorBoton"))))
            Else
                Dim conta As Integer = participantes Mod 5
                objPanel_Empleado.ColorBoton = _colorScheme.ObtenercolorFondoBoton
            End If

            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objPanel_Empleado.ColorLetraLabel = lblTitulo.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objPanel_Empleado.FuenteTextoBoton = New Font("Arial", 16, FontStyle.Bold)
            objPanel_Empleado.TextoLabel = dr_Empleados("Nombre") & " " & dr_Empleados("Apellido")
            objPanel_Empleado.Anchor = AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top + AnchorStyles.Bottom

            'AGREGO LOS DATOS DEL EMPLEADO A LA PROPIEDAD VALOR DEL OBJETO PANEL QUE SE USARA PARA 
            'LUEGO ACCEDER AL ID
            Dim idEmple As New VoucherData(dr_Empleados("ID").ToString, dr_Empleados("Nombre").ToString, dr_Empleados("Apellido").ToString, dr_Empleados("Imagen").ToString, dr_Empleados("colorBoton").ToString, dr_Empleados("TipoRes").ToString)
            ' Storing the `VoucherData` in `Valor` lets the click handler recover the employee ID
            ' and names from the clicked panel.
            objPanel_Empleado.Valor = idEmple
            AddHandler objPanel_Empleado.ClickBoton, AddressOf OnEmployeePanelClick
            'CARGO EL OBJETO PANEL A LA LISTA DE OBJETOS PANEL
            listaObjetosPanel.Add(objPanel_Empleado)

            participantes += 1
        End While
        'CARGO EN EL PANEL LA LISTA DE OBJETOS PANEL
        panelEmpleados.MostrarLista(listaObjetosPanel)
    End Sub

    Private Sub OnEmployeePanelClick(sender As Object, objPanel As ObjetoPanel)
        Dim panelSeleccionado As New ObjetoPanel
        panelSeleccionado = objPanel
        Dim idEmple As VoucherData = panelSeleccionado.Valor
        ' `_giftCardNumber` receives the employee ID, and `SaveSale` writes it into the
        ' `_IDEMPLEADO` field.
        _giftCardNumber = idEmple.IdEmpleado
        _displayText = idEmple.nombre & " " & idEmple.Apellido
        ' When `_imprimirTicket` is True, `CargarConfComision` runs and `lblNomEmpleado` is left
        ' unchanged. In either case the employee panel is then hidden.
        If _imprimirTicket = True Then
            CargarConfComision()
        Else
            lblNomEmpleado.Text = _displayText
        End If
        frEmpleados.Visible = False
    End Sub

    Private Sub OnHideEmployeesClick(sender As Object, e As EventArgs) Handles cmdSalirEmpleados.Click
        frEmpleados.Visible = False
    End Sub
#End Region

#Region "Facturacion"

    Public Function ExisteNumfacturaElectronica(ByVal num As String, esBoleta As Boolean) As Boolean
        Dim existe As Boolean = False
        ' `esBoleta` picks the `Boletas` or `Facturas` table. `num` is appended without quotes, so
        ' it must be numeric text. The function returns True when at least one matching row
        ' exists.
        Dim sql As String = "Select NumeroFactura from " & IIf(esBoleta = True, "Boletas", "Facturas") & " where NumeroFactura=" & num
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            existe = True
        End If
        dr.Close()
        Return existe
    End Function

    Public Sub GraboFacturaAplicadaEnTarjetaRegalo(ByVal numTarjeta As Long, ByVal NumeroFacturaReal As Long)
        ' The invoice number is written as a quoted text value, and the update is limited to the
        ' voucher whose ID equals `numTarjeta`.
        Dim sql As String = "NumeroFactura='" & NumeroFacturaReal & "'"
        _database.Update_BD_Local(_ACTUALIZAR_REGISTRO, sql, _tienda, _migracion, _BONOS & " where ID=" & numTarjeta, , , , , )
    End Sub

    Private Sub UpdateGiftCardAmount(ByVal importe As Double, ByVal nuevoImporte As Double, ByVal idTarjeta As Long)
        Dim condicion As String = "" & idTarjeta & "" & Replace(CStr(nuevoImporte), "", "")
        Dim valores As String = "" & importe & "'"
        If importe = 0 Then valores += ""
        _database.Update_BD_Local(_ACTUALIZAR_REGISTRO, valores, _tienda, _migracion, condicion, , , , , )
    End Sub

    Public Sub GraboinformacionVentaenTarjetaRegalo(ByVal numTarjeta As Long, ByVal NumeroFacturaReal As Long, ByVal NuevoImporte As Double, ByVal AnteriorImporte As Double, ByVal fechacaja As Date)
        ' The first row returned for this invoice number supplies the operation name. If no row
        ' comes back, the operation name is empty.
        Dim sql As String = _NOMBREBONO & NumeroFacturaReal
        Dim NombreTipo As String
        Dim dr As DataTableReader = _database.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            NombreTipo = dr(_NOMBRE)
        Else
            NombreTipo = ""
        End If
        Dim importe As Double = NuevoImporte
        ' The amount paid is the old balance minus the new one. For example, 100 before and 60
        ' after records 40.
        Dim totalPago As Double = (AnteriorImporte - importe)
        Dim Sql2 As String = _ABONOSBONOS & numTarjeta & _FINSQL_C
        Sql2 += _IMPORTEANTERIOR & AnteriorImporte & _FINSQL_C
        Sql2 += _VALORMODIFICADO & NuevoImporte & _FINSQL_C
        Sql2 += _VALORTOTAL & totalPago & _FINSQL_C
        ' The cash date and the insertion time are written as short strings, so their format
        ' follows the current culture.
        Sql2 += "FechaCaja='" & fechacaja.ToShortDateString & _FINSQL_C
        Sql2 += _INICIALHORA & DateTime.Now.ToShortTimeString & _FINSQL_C
        Sql2 += _NUMFACTURADEVUELTA & NumeroFacturaReal & _FINSQL_C
        Sql2 += _OPERACION & NombreTipo & _FINSQL_C
        _database.Insert_BD_Local(_INSERTAR_REGISTRO, Sql2, _tienda, _migracion, )

    End Sub

    Private Sub SaveSale(ByVal NumeroFacturaReal As Long)
        Dim servicio As String = ""
        Dim sesiones As Integer = Val(Me.txtNumSesiones.Text)
        Dim iva As Double = _sale.ObtenerValorImpuesto(_taxIncluded, txtPrecio.Text, _taxRate)
        ' An empty price box counts as a base of 0.
        Dim impBase As Double = IIf(txtPrecio.Text.Length = 0, "0", txtPrecio.Text)
        Dim dto As Double = txtDesc.Tag
        _taxIncluded = _sale.ObtenerImpuestoIncluido(_database)

        ' With tax included, the base excludes the tax. For example, a price of 121 with an `iva`
        ' of 21 gives a base of 100.
        If _taxIncluded = True Then impBase -= iva

        servicio = _IDBONO & txtServicio.Tag & _FINSQL_C
        ' Single quotes are doubled so that names containing apostrophes stay inside their SQL
        ' string literals.
        servicio += _NOMBREBONO & Replace(txtServicio.Text, "'", "''") & _FINSQL_C
        servicio += _NUMSESIONES & txtNumSesiones.Text & _FINSQL_C
        servicio += _DESCRIPCION & impBase & _FINSQL_C
        servicio += _ABONO & NumeroFacturaReal & _FINSQL_C
        servicio += _DESCUENTO & txtDesc.Tag & _FINSQL_C
        servicio += _TOTALFINAL & _baseAmount & _FINSQL_C
        servicio += _IVABONO & iva & _FINSQL_C
        servicio += _IMPUESTOBONO & _taxRate & _FINSQL_C
        servicio += _IDEMPLEADO & _giftCardNumber & _FINSQL_C
        servicio += _NOMBREEMPLEADO & Replace(_displayText, "'", "''") & _FINSQL_C
        'SE PONE TABLA, ID, LLAMADA Y FECHAHORA
        servicio += _SEPONETABLAIDLLAMADAFECHAHORA
        servicio += BONOS & ","
        servicio += "ID,llamada,FechaInsercion,HoraInsercion,FechaHoraInsercion, "
        ' A `_billingMode` of "Servicio" writes 0 and 'Servicio'. Any other mode writes 1 and
        ' 'Producto'.
        If _billingMode = "Servicio" Then
            servicio += "0, 'Servicio'" & _finparambd_c
        Else
            servicio += "1, 'Producto'" & _finparambd_c
        End If
        'GRABAR LOS VALORES EN LA BASE DE DATOS
        _database.Insert_BD_Local(_INSERTAR_REGISTRO, servicio, _tienda, _migracion)
    End Sub

#End Region

End Class
