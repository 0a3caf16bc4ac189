' Dialog that takes a voucher number, looks it up in fact_bonos, Facturas and empleados through a
' ConexionBD built on the shared connection, and discounts its balance from the sale total given
' to the constructor. The apply button first rejects numbers already in listaNumVales, then calls
' AplicaVale. On success the lowered totalVenta and the new AppliedVoucher entry are left for the
' caller, and the dialog closes with OK. On failure it shows the linked invoice when the voucher's
' amount is zero or less, plus an expiry or not-found message built from ObtenerCaducidadVale.
Imports Utilidades
Imports System.Data.OleDb
Imports App.AppServices
Public Class frmSelValeDescuento
    Dim c As Colorear
    Friend _voucherBase As Long = 0
    Friend _discountLimit As Double = 0.0

    Dim l As ConexionBD
    ''' <summary>
    ''' Starts as the sale amount and is lowered by each applied voucher; after an OK result it
    ''' holds the amount still due.
    ''' </summary>
    Public Property totalVenta As Double = 0.0
    ''' <summary>
    ''' These three hold the amounts of the last voucher processed by AplicaVale and are copied into
    ''' its AppliedVoucher entry.
    ''' </summary>
    Private saldoActual As Double = 0.0
    Private cantidadSinDescontar As Double = 0.0
    Private cantidadDescontada As Double = 0.0

    ''' <summary>
    ''' l and c must exist before lanzarPrincipal, because it calls c.ColorearFormulario;
    ''' translation runs last, once InitializeComponent has created the controls, and only when
    ''' Idioma is not "es".
    ''' </summary>
    Public Sub New(posicion As Point, tamaño As Size, _totalVenta As Double)

        totalVenta = _totalVenta

        l = New ConexionBD(cn)

        ' Colorear Formulario
        c = New Colorear(cn, Idioma, f_color, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "\" + Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)

        'Traducir Formulario
        If Not Idioma = "es" Then
            cIdioma = New Idiomas()
            cIdioma.TraducirFormulario(cn, Me)
        End If


    End Sub


    ''' <summary>
    ''' Builds the controls, colours them, rescales the form from its designed size to the given
    ''' panel size and puts its top-left corner at posicion.
    ''' </summary>
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()

        'Colorear los paneles
        c.ColorearFormulario(Me)

        'Mostrar el formulario de acuerdo al tamaño del panel
        FormLayout.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        'Posicionarlo
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub

    ''' <summary>
    ''' Returns the expiry as dd/MM/yyyy, or an empty string when the text is not numeric, no joined
    ''' row exists or the date is null. Unlike AplicaVale it does not filter on salida_pagada, so it
    ''' also finds vouchers already paid out.
    ''' </summary>
    Public Function ObtenerCaducidadVale(numvale As String) As String
        Dim caducidad As String = ""
        Dim numValeSeguro As Long
        ' Parsing to Long first means only a number is concatenated into the query text.
        If Not Long.TryParse(numvale, numValeSeguro) Then Return caducidad
        Dim consulta As String = "Select Num_factura, Fecha_factura, FEcha_Caducidad, Cantidad, Facturas.Num_Empleado, Facturas.Nombre as NombreEmp FROM fact_bonos, Facturas, empleados where Facturas.Num_empleado=Empleados.num_empleado AND Num_Factura=fact_bonos.idFactura and Num_Vale = " & numValeSeguro
        Dim dr As System.Data.DataTableReader

        dr = l.ConsultaBD_DataTableReader(consulta)
        If dr.Read = True Then
            If IsDBNull(dr("fecha_caducidad")) = False Then
                caducidad = CDate(dr("fecha_caducidad")).ToString("dd/MM/yyyy")
            End If

        End If
        dr.Close()

        Return caducidad
    End Function
    ''' <summary>
    ''' Linear search comparing each entry's numFactura with numero; returns True at the first match
    ''' and False for an empty list.
    ''' </summary>
    Public Function ExisteNumValeEnLista(numero As Long) As Boolean
        Dim existe As Boolean = False

        For Each v As AppliedVoucher In listaNumVales
            If v.numFactura = numero Then
                Select Case True
                    Case existe = False
                        existe = True
                        Exit For
                End Select
            End If
        Next
        Return existe
    End Function

    ''' <summary>
    ''' Returns True only when a row with salida_pagada=0 has a positive, non-expired amount; it
    ''' then lowers totalVenta and appends an AppliedVoucher. fcaducidad is set whenever the amount
    ''' is non-null, the other ByRef outputs only in the zero-or-negative branch.
    ''' </summary>
    Public Function AplicaVale(numvale As String, ByRef numFacturaAplicada As Long, ByRef fechaFacturaAplicada As String, ByRef empFactAplicada As String, ByRef fcaducidad As Date) As Boolean
        Dim valeaplicado As Boolean = False
        Dim consulta As String

        Dim importe As Double
        Dim numValeSeguro As Long
        If Not Long.TryParse(numvale, numValeSeguro) Then Return valeaplicado


        consulta = "Select Num_factura, Fecha_factura, FEcha_Caducidad, Cantidad, Facturas.Num_Empleado, Facturas.Nombre as NombreEmp FROM fact_bonos, Facturas, empleados where Facturas.Num_empleado=Empleados.num_empleado AND Num_Factura=fact_bonos.idFactura and Num_Vale = " & numValeSeguro & " and Fact_bonos.salida_pagada=0"

        Dim dr As System.Data.DataTableReader

        dr = l.ConsultaBD_DataTableReader(consulta)
        If dr.Read Then

            If IsDBNull(dr("cantidad")) = False Then
                fcaducidad = dr("fecha_caducidad")
                If dr("cantidad") > 0 Then
                    ' 01/01/1900 marks a voucher with no expiry. The comparisons evaluate left to
                    ' right, so the second test is (fcaducidad < Now) = False, meaning the expiry
                    ' is not yet past.
                    If fcaducidad = #01/01/1900# Or fcaducidad < Date.Now = False Then
                        valeaplicado = True
                        importe = 0.0
                        saldoActual = dr("cantidad")
                        cantidadSinDescontar = saldoActual
                        ' Example: voucher 50 on a sale of 30 gives cantidadDescontada 20 (left on
                        ' the voucher), saldoActual and importe 30, and totalVenta 0.
                        If cantidadSinDescontar >= totalVenta Then 'La cantidad del vale es mayor o igual que el precio total
                            cantidadDescontada = Math.Round(cantidadSinDescontar - totalVenta, 2)
                            saldoActual = totalVenta
                            totalVenta = 0.0
                            importe = saldoActual
                        Else ' La cantidad del vale es menor que el precio total
                            ' Example: voucher 20 on a sale of 30 uses the whole 20 as importe,
                            ' leaves totalVenta at 10 and nothing on the voucher.
                            cantidadDescontada = 0.0
                            totalVenta = totalVenta - saldoActual

                            importe = dr("cantidad")

                        End If
                        ' The record gets the typed text, amount used, leftover, original amount
                        ' and applied amount, in that order.
                        listaNumVales.Add(New AppliedVoucher(numvale, importe, cantidadDescontada, cantidadSinDescontar, saldoActual))


                    End If
                Else
                    ' A non-positive amount means the voucher is spent; the invoice number, date
                    ' with employee name and the name alone are handed back for display.
                    numFacturaAplicada = dr("Num_factura")
                    consulta = "Select Fecha_factura, Num_Empleado, Facturas.Nombre as NombreEmp from facturas where Num_factura = " & numFacturaAplicada
                    ' dr now points to this second reader, so the Close below acts on it.
                    dr = l.ConsultaBD_DataTableReader(consulta)
                    If dr.Read = True Then
                        fechaFacturaAplicada = dr("fecha_factura") & " por " & dr("NombreEmp")

                        empFactAplicada = dr("NombreEmp")

                    End If



                End If
            End If

        End If
        dr.Close()


        Return valeaplicado
    End Function

    Private Sub cmdCancelaVale_Click(sender As Object, e As EventArgs) Handles cmdCancelaVale.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empty input only shows lblFaltaNumero. A non-numeric entry skips the duplicate check, but
    ''' AplicaVale then returns False, so it ends in the failure messages.
    ''' </summary>
    Private Sub cmdAplicaVale_Click(sender As Object, e As EventArgs) Handles cmdAplicaVale.Click
        If txtnumVale.Text.Length > 0 Then
            Dim numfactura As Long = 0
            Dim fechaFacturaAplicada As String = ""
            Dim empFactAplicada As String = ""
            Dim fcaducidad As New Date(2000, 1, 1)
            Dim numValeLista As Long
            If Not Long.TryParse(txtnumVale.Text, numValeLista) OrElse ExisteNumValeEnLista(numValeLista) = False Then


                If AplicaVale(txtnumVale.Text, numfactura, fechaFacturaAplicada, empFactAplicada, fcaducidad) = True Then

                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                Else

                    ' numfactura is set only in AplicaVale's spent-voucher branch, so Panel3 with
                    ' invoice details appears only then.
                    If numfactura > 0 Then

                        Me.Panel3.Visible = True


                        lblFactura.Text = numfactura
                        lblEmpleado.Text = empFactAplicada
                        lblFecha.Text = fechaFacturaAplicada
                        lblCaducidad.Text = fcaducidad.ToShortDateString
                        ' The 1900 sentinel is shown as "Sin fecha definida" instead of a date.
                        If fcaducidad = #01/01/1900# Then
                            lblCaducidad.Text = "Sin fecha definida"
                        End If
                    Else
                        Me.Panel3.Visible = False
                    End If

                    ' The message depends only on whether the voucher row has an expiry date, not
                    ' on why applying failed, so a spent voucher with a date also gets the "not
                    ' used before" text.
                    Dim caducidad As String = ObtenerCaducidadVale(txtnumVale.Text)
                    If caducidad.Length > 0 Then
                        Dim msg(4) As String
                        msg(0) = "No ha utilizado el vale nº"
                        msg(1) = txtnumVale.Text
                        msg(2) = " antes de la fecha "
                        msg(3) = caducidad
                        msg(4) = ""
                        MsgBox(String.Concat(msg), vbExclamation)
                    Else
                        'No existe (o ha caducado) o no ha entrado nunca en el sistema o no se ha utilizado
                        Dim mensaje As MsgBoxResult = MsgBox("El vale introducido no existe o no entró nunca en sistema", vbExclamation)

                    End If
                    frNoExisteVale.Visible = True

                    txtnumVale.Focus()
                End If
            Else 'Mostrar mensaje de que ya se ha aplicado al cliente
                ' Reached only for a numeric entry already present in listaNumVales.
                Dim mensaje As MsgBoxResult = MsgBox("El vale introducido ya ha sido aplicado al cliente vía panel táctil", vbExclamation, "")
            End If

        Else
            lblFaltaNumero.Visible = True
            txtnumVale.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Sums cantidad over every fact_bonos row of one invoice; a null sum (no rows) or any
    ''' exception gives 0.
    ''' </summary>
    Private Function ConsultaCantidad(idFactura As Long) As Double
        Dim cantidad As Double = 0
        Try
            Dim consulta As String = "Select sum(cantidad) as cant from fact_bonos where idFactura=" & idFactura
            Dim dr As System.Data.DataTableReader

            dr = l.ConsultaBD_DataTableReader(consulta)
            If dr.Read = True Then
                Select Case True
                    Case IsDBNull(dr(0)) = False
                        cantidad = dr(0)
                End Select
            End If
            dr.Close()
        Catch ex As Exception
            cantidad = 0.0
        End Try


        Return cantidad
    End Function
End Class
