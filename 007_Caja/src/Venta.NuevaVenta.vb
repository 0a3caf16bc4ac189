' Records a new sale, then the shared employee commissions on its items, opens the coin drawer
' from a stored breakdown, and applies a discount to the lines of the current sale.
' AbrirNuevaVenta sets AppGlobals.CurrentSaleNumber, and AplicarDescuento later passes it to
' AplicarDescuentoLineas. Every query is built by joining strings. Text values have their
' apostrophes doubled, and numbers are written with invariant culture where a decimal point
' matters.
Imports App
Imports Ticket
Imports Utilidades
Imports System.Data.OleDb
Imports System.Globalization
Partial Public Class Venta

    ''' <summary>
    ''' Stores the new sale number in AppGlobals.CurrentSaleNumber, which AplicarDescuento reads later,
    ''' so a sale must be opened here before a discount is applied. Both INSERT statements go to the
    ''' database in one call.
    ''' </summary>
    Public Sub AbrirNuevaVenta(bd As ConexionBD, codCliente As Long, empleado As String, codEmpleado As String)
        Dim SQL As String = ""
        AppGlobals.CurrentSaleNumber = ObtenerNumVenta(bd)
        Dim fechaventa As Date = Date.Now.ToShortDateString
        Dim horaventa As Date = Date.Now.ToShortTimeString

        SQL = SQL + "INSERT INTO tblVentas(nVenta,FechaVenta,cCliente,empleado,HoraVenta,cempleadoLogeado) VALUES (" & AppGlobals.CurrentSaleNumber & ","
        ' The date goes between # delimiters in MM/dd/yyyy form with invariant culture, so the
        ' literal has the same layout whatever the machine's regional settings are.
        SQL = SQL + "#" & Date.Now.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        SQL = SQL + " " & codCliente & ","
        ' Doubling apostrophes keeps a name such as O'Neil from closing the SQL string literal
        ' early.
        SQL = SQL + "'" + Replace(empleado, "'", "''") + "',"
        ' Unlike the date, the time uses the current culture's short time format.
        SQL = SQL + " #" & Date.Now.ToShortTimeString & "#,"
        SQL = SQL + " '" + Replace(codEmpleado, "'", "''") + "'"
        SQL = SQL + ")    INSERT INTO tblValorDeVenta(codFactura,KilometrajeAnterior, kmantbase, fechaProxMant, viajes,jca_mediohidratado, jca_mediocritico,jca_normal, jca_embaracada, jca_critico,jca_hidratado ,cuentaOProvOdiagnost , ventaReserva, srvpermanente,servgrupoayud, instalacionBalnearioEnHotel, cuotaSelect, tarjeBbAsoc,TarjetaTratamientos) VALUES(" & AppGlobals.PricesIncludeTax & ","
        SQL = SQL + "'" & AppGlobals.CenterCode & "',"
        SQL = SQL + " '" & AppGlobals.CenterCode & "',"
        SQL = SQL + " 0,"
        SQL = SQL + " '0',"
        SQL = SQL + " '',"
        SQL = SQL + " 0,"
        SQL = SQL + " '0',"
        SQL = SQL + " '0',"
        SQL = SQL + " '0',"
        SQL = SQL + " '0',"
        SQL = SQL + " '0',"
        SQL = SQL + " '0',"
        SQL = SQL + "'False',"
        SQL = SQL + "'False',"
        SQL = SQL + "'False',"
        SQL = SQL + "'False',"
        SQL = SQL + "'False',"
        Dim ObservacionesGlobales As String = ""
        SQL = SQL + "'False')"

        bd.Insert_BD_Local("tblVentas", SQL, _operatorCode, False, "")
    End Sub
    ''' <summary>
    ''' Returns 0 when no employee row has this code.
    ''' </summary>
    Public Function obtenerComisionCompartidaXCodEmpleado(bd As ConexionBD, codigo As Long) As Double
        Dim porcentajeComision As Double = 0
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT pctemp FROM tblEmpleados WHERE codigo= " & codigo)
        If dtr.Read Then
            porcentajeComision = dtr("pctemp")
        End If
        dtr.Close()
        Return porcentajeComision
    End Function

    Public Sub AñadirEmpleadoVentaCompartidaTemp(bd As ConexionBD, NumVentaParametro As Long, codEmp As Long, codItem As Long, tipo_Item As String, importe As Double, porcentajeComision As Double)
        ' Looks for a row with comprobar='1' for the same sale, employee, item and item type. The
        ' insert runs only when none is found, so calling this twice for the same line leaves one
        ' row.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM tblVentasCompartidas WHERE codFactura='" & NumVentaParametro & "' AND cempleado='" & codEmp & "' AND codItem='" & codItem & "' AND tipoItem='" & Replace(tipo_Item, "'", "''") & "' AND comprobar='1'")
        If dtr.Read Then
        Else
            Dim QueryInsert As String = ""
            QueryInsert = QueryInsert + "INSERT INTO tblVentasCompartidas(codFactura, cempleado, codItem, pctcomision, tipoItem,importe,comprobar) Values (" & NumVentaParametro & ","
            QueryInsert = QueryInsert + " " & codEmp & ","
            QueryInsert = QueryInsert + " '" & codItem & "',"
            ' With invariant culture a rate of 12.5 is written as 12.5 and not 12,5, which would
            ' read as two separate values.
            QueryInsert = QueryInsert + " " & porcentajeComision.ToString(CultureInfo.InvariantCulture) & ","
            QueryInsert = QueryInsert + " '" & Replace(tipo_Item, "'", "''") & "',"
            ' Two decimals with no leading zero, so 3.5 becomes "3.50" and 0.5 becomes ".50",
            ' using a period as the decimal separator.
            QueryInsert = QueryInsert + " " & importe.ToString("#.00", CultureInfo.InvariantCulture) & ","
            QueryInsert = QueryInsert + " '1')"
            bd.Insert_BD_Local("tblVentasCompartidas", QueryInsert, _operatorCode, False, "")
        End If
        dtr.Close()
    End Sub
    Public Sub AbrirCajetin(bd As ConexionBD, con As OleDbConnection)
        Dim hayQueMostrarFormConf As Boolean = False
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT * FROM tblVentas WHERE nVenta='" & AppGlobals.CenterCode & "'")
        If dtr.Read Then
            If IsDBNull(dtr("DesgloseCajetin")) = False Then
                Dim textoImporte0 As String = ""
                Dim textoImporte1 As String = ""
                Dim textoImporte2 As String = ""
                Dim textoImporte5 As String = ""
                Dim textoImporte10 As String = ""
                ' The breakdown is comma-separated and read by position: field 0 goes to
                ' textoImporte10, 1 to textoImporte5, 2 to textoImporte2, 3 to textoImporte1 and 4
                ' to textoImporte0. For example, "4,7" fills only textoImporte10 with "4" and
                ' textoImporte5 with "7", and the rest stay empty.
                If UBound(Split(dtr("DesgloseCajetin"), ","), 1) > 3 Then
                    textoImporte0 = Split(dtr("DesgloseCajetin"), ",")(4)
                End If
                If UBound(Split(dtr("DesgloseCajetin"), ","), 1) > 2 Then
                    textoImporte1 = Split(dtr("DesgloseCajetin"), ",")(3)
                End If
                If UBound(Split(dtr("DesgloseCajetin"), ","), 1) > 1 Then
                    textoImporte2 = Split(dtr("DesgloseCajetin"), ",")(2)
                End If
                If UBound(Split(dtr("DesgloseCajetin"), ","), 1) > 0 Then
                    textoImporte5 = Split(dtr("DesgloseCajetin"), ",")(1)
                End If
                ' Split of an empty string gives an array with upper bound -1, so an empty
                ' breakdown leaves all five texts empty.
                If UBound(Split(dtr("DesgloseCajetin"), ","), 1) >= 0 Then
                    textoImporte10 = Split(dtr("DesgloseCajetin"), ",")(0)
                End If
                ' A null expected balance is passed on as an empty string.
                Dim saldoPrevisto As String = IIf(IsDBNull(dtr("SaldoPrevistoEnCaja")), "", dtr("SaldoPrevistoEnCaja"))
                Dim CajonMonedas As CajonMonedas = New CajonMonedas()
                CajonMonedas.Abrir(dtr("CajetinMonedas"), saldoPrevisto, textoImporte0, textoImporte1, textoImporte2, textoImporte5, textoImporte10)
                hayQueMostrarFormConf = True
            End If
        End If
        dtr.Close()
        ' The form opens only after the reader is closed, and only when a breakdown was found.
        If hayQueMostrarFormConf Then
            Dim frm As frm_ConfCajetin = frm_ConfCajetin.Instance(con, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)
            frm.Show()
        End If
    End Sub

    Public Sub AplicarDescuento(bd As ConexionBD, tipo As String, importe As Double, grid As DataGridView, cajaTotal As TextBox)
        Dim importeDescont As Double
        ' Both cases produce a percentage. Any other tipo leaves importeDescont at 0.
        Select Case tipo
            Case "%"
                importeDescont = importe
            Case "€"
                Dim totalBruto As Double = cajaTotal.Text
                ' A fixed amount becomes a percentage of the total shown in the box: 10 off 50
                ' gives 10 / 50 * 100 = 20.
                importeDescont = importe / totalBruto * 100
        End Select
        AplicarDescuentoLineas(bd, AppGlobals.CurrentSaleNumber, importeDescont, grid, cajaTotal)
    End Sub
End Class
