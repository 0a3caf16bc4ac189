' Records prepaid balances (gift cards, deposit money) and customer debts in the local database,
' and hands out sequential numbers from counter tables. Each number getter reads the current
' counter, writes counter+1 back and returns the value it read. GenerarDeuda takes its number from
' ObtenerNumPagoCuenta this way, then copies the customer and employee from the sale's factura or
' boleta row. Inserts are built as comma-separated column='value' lists passed to Insert_BD_Local.
' Debt checks subtract non-cancelled payments from the summed debt, and the sale day moves back a
' day when the shift crosses midnight.
Imports System.Data.SqlClient
Imports Utilidades.Ficheros
Imports Botones.BotonAyuda
Imports LocucionVoz
Imports FacturacionElectronicaPV
Imports Caja.ConteoCierreCaja
Imports App

Partial Public Class Venta

    ''' <summary>
    ''' Takes the next number from CurrentSale and stores a card whose starting balance equals the
    ''' amount. It returns that number so the caller can reference the card.
    ''' </summary>
    Public Function GuardarTarjetaRegalo(ByVal bd As Utilidades.ConexionBD, ByVal importe As Double, ByVal formaPago As Integer, ByVal cliente As Integer, ByVal codEmp As Integer) As Long
        Dim numTarjetaRegalo As Long = AppGlobals.CurrentSale.ObtenerNumeroTarjetaRegalo(bd)
        ' Expiry keeps this fixed initial value unless ReorderLevel is positive, in which case it
        ' counts days from now; 30 gives today plus 30 days.
        Dim fechaVencimiento As New Date(2000, 1, 1)

        If AppGlobals.ReorderLevel > 0 Then
            fechaVencimiento = Date.Now.AddDays(AppGlobals.ReorderLevel)
        End If

        ' Every fragment ends in a comma except the last, so Insert_BD_Local receives one
        ' assignment list; the empty fragments add nothing.
        Dim sql As String = ""
        sql &= "numtarjetaregalo='" & numTarjetaRegalo & "',"
        sql &= "importetarjetaregalo='" & importe & "',"
        sql &= "saldo='" & importe & "',"
        sql &= "fechatarjetaregalo='" & Date.Now.ToShortDateString & "',"
        sql &= "fechacaducidad='" & fechaVencimiento.ToShortDateString & "',"
        sql &= ""
        sql &= ""
        sql &= "formapago='" & formaPago & "',"
        sql &= "codcliente='" & cliente & "',"
        sql &= "codempleado='" & codEmp & "'"

        bd.Insert_BD_Local(CAJA_TARJETASREGALO, sql)

        Return numTarjetaRegalo
    End Function

    ''' <summary>
    ''' Same pattern as the gift card, except that the number comes from the deposit counter and the
    ''' expiry always keeps the fixed initial value.
    ''' </summary>
    Public Function GuardarDineroDeposito(ByVal bd As Utilidades.ConexionBD, ByVal importe As Double, ByVal formaPago As Integer, ByVal cliente As Integer, ByVal codEmp As Integer) As Long
        Dim numDinDeposito As Long = AppGlobals.CurrentSale.ObtenerNumeroDineroDeposito(bd)
        Dim fechaCaducidad As New Date(2000, 1, 1)
        Dim sql As String = ""
        sql &= "numdinerocuentadeposito='" & numDinDeposito & "',"
        sql &= "importedinerocuentadeposito='" & importe & "',"
        sql &= "saldo='" & importe & "',"
        sql &= "fechadinerocd='" & Date.Now.ToShortDateString & "',"
        sql &= "fechacaducidaddinerocd='" & fechaCaducidad.ToShortDateString & "',"
        sql &= ""
        sql &= ""
        sql &= "formapago='" & formaPago & "',"
        sql &= "codcliente='" & cliente & "',"
        sql &= "codempleado='" & codEmp & "'"

        bd.Insert_BD_Local(CAJA_DINEROCUENTADEPOSITO, sql)
        Return numDinDeposito
    End Function

    ''' <summary>
    ''' Returns the business day a sale belongs to. Start and end hours default to 6 and are
    ''' replaced by the hours of the shift row for this identifier when those columns are not null.
    ''' </summary>
    Public Function AsignarDiaVenta(ByVal bd As Utilidades.ConexionBD, ByVal identificador As String) As DateTime
        Dim horaInicioJornada As Integer = 6 'La hora 6 será donde tendré una hora de inicio menos próxima
        Dim horaFinJornada As Integer = 6
        Dim horaActual As Integer = DateTime.Now.Hour
        Dim diaVenta As DateTime = DateTime.Now

        Dim sql As String = "Select * from " & CAJA_JORNADACAJA & " WHERE identificador='" & Replace(identificador, "'", "''") & "'"
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            If IsDBNull(reader!horainiciojornada) = False Then
                horaInicioJornada = CDate(reader!horainiciojornada).Hour
            End If

            If IsDBNull(reader!horafinjornada) = False Then
                horaFinJornada = CDate(reader!horafinjornada).Hour
            End If
        End If
        reader.Close()

        ' Only a shift that wraps past midnight (start hour greater than end hour) can move the
        ' day. With start 18 and end 3, a sale at hour 1 is dated yesterday, while one at hour 20
        ' keeps today. Equal hours never shift.
        If horaInicioJornada > horaFinJornada Then
            If horaActual < horaFinJornada Then
                diaVenta = diaVenta.AddDays(-1)
            End If
        End If

        Return diaVenta
    End Function

    ''' <summary>
    ''' Stores counter+1, so the returned number is the one consumed. With no counter row it returns
    ''' 0 and updates nothing.
    ''' </summary>
    Public Function ObtenerNumBono(ByVal bd As Utilidades.ConexionBD) As Long
        Dim numbono As Long = 0
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_CONTADORBONOS)
        If reader.Read Then
            numbono = reader("cont_bonos")
            bd.Update_BD_Local(COMMON_CONTADORES, "cont_bonos='" & numbono + 1 & "'")
        End If
        reader.Close()
        Return numbono
    End Function

    ''' <summary>
    ''' With tax included, the base is gross and the tax is the part above base/(1+rate): a base of
    ''' 121 at 21 gives 121-100 = 21. Otherwise the tax is base*rate: 100 at 21 gives 21. The result
    ''' then goes through TruncateToTwoDecimals.
    ''' </summary>
    Public Function ObtenerValorImpuesto(ByVal impuestoIncluido As Boolean, ByVal base As Double, ByVal tipoImpuesto As Double) As Double
        Dim impuesto As Double = 0

        If impuestoIncluido Then
            impuesto = base - (base / (1 + ((tipoImpuesto) / 100)))
        Else
            impuesto = base * (tipoImpuesto / 100)
        End If

        impuesto = AppGlobals.TruncateToTwoDecimals(impuesto)
        Return impuesto
    End Function

    ''' <summary>
    ''' Reads only the first company row; with no rows, prices are treated as not including tax.
    ''' </summary>
    Public Function ObtenerImpuestoIncluido(ByVal bd As Utilidades.ConexionBD) As Boolean
        Dim iva As Boolean = False
        Dim readerEmp As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_EMPRESAS)
        If readerEmp.Read Then
            iva = readerEmp!ivaincluido
        End If
        readerEmp.Close()
        Return iva
    End Function

    Public Function ObtenerNumPagoCuenta(ByVal bd As Utilidades.ConexionBD) As Long
        Dim numpago As Long = 0
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_CONTADORPAGOSCUENTA)
        If reader.Read Then
            numpago = reader!cont_pagoscuenta
            bd.Update_BD_Local(COMMON_CONTADORES, "cont_pagoscuenta='" & numpago + 1 & "'")
        End If
        reader.Close()
        Return numpago
    End Function

    ''' <summary>
    ''' valorDeuda is an output set only when the sum query returns a row; otherwise the caller's
    ''' starting value is kept. Payments are subtracted only when the summed debt is positive.
    ''' </summary>
    Public Function TieneDeuda(ByVal bd As Utilidades.ConexionBD, ByVal codcliente As Long, ByRef valorDeuda As Double) As Boolean
        Dim debe As Boolean = False

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("Select sum(deuda) as deuda from " & CAJA_DEUDASCLIENTES & " where codcliente='" & codcliente & "'")
        If reader.Read Then
            valorDeuda = IIf(IsDBNull(reader!deuda), 0, reader!deuda)
        End If
        reader.Close()

        If valorDeuda > 0 Then
            ' Payments marked as cancelled (anulado other than 0) are left out. Debts of 50 with
            ' payments of 20 give 30 and True; payments of 50 give 0 and False.
            reader = bd.ConsultaBD_DataTableReader("Select sum(cantidad) as abono from " & CAJA_ABONOSCLIENTES & " where codcliente='" & codcliente & "' and anulado=0")
            If reader.Read Then
                Dim abonos As Double = IIf(IsDBNull(reader!abono), 0, reader!abono)

                valorDeuda -= abonos
            End If
            reader.Close()
        End If

        If valorDeuda > 0 Then
            debe = True
        End If

        Return debe
    End Function

    ''' <summary>
    ''' True when at least one non-cancelled debt row exists for the sale number, whatever its
    ''' amount.
    ''' </summary>
    Public Function FacturaTieneDeuda(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long) As Boolean
        Dim tieneDeuda As Boolean = False
        Dim deuda As Double = 0
        Dim emple As Long = 0

        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_DEUDASCLIENTES & " where numventa='" & numFactura & "' and anulado='" & 0 & "'")
        If reader.Read Then
            deuda = IIf(IsDBNull(reader!deuda), 0, reader!deuda)
            emple = IIf(IsDBNull(reader!codempleado), 0, reader!codempleado)
            tieneDeuda = True
        End If
        reader.Close()

        Return tieneDeuda
    End Function

    ''' <summary>
    ''' The pay-on-account number is taken before the sale lookup, so it is consumed whether or not
    ''' a matching row is found.
    ''' </summary>
    Public Sub GenerarDeuda(ByVal bd As Utilidades.ConexionBD, ByVal numfac As Long, ByVal deuda As Double, ByVal esBoleta As Boolean)
        Dim idpagocuenta As Long = ObtenerNumPagoCuenta(bd)
        Dim drv As DataTableReader
        Dim sql As String

        ' esBoleta chooses between the boletas and facturas tables. Customer, employee and sale
        ' date come from the matched row, and nothing is inserted when there is no match.
        If esBoleta Then
            drv = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_BOLETAS & " where numventa=" & numfac)
        Else
            drv = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_FACTURAS & " where numventa=" & numfac)
        End If
        If drv.Read Then
            Dim nombrecli As String = ""

            sql = "numpagocuenta='" & idpagocuenta & "',"
            sql &= "numventa='" & numfac & "',"
            sql &= "codcliente='" & drv!codcliente & "',"
            sql &= "deuda='" & deuda & "',"
            sql &= "codempleado='" & drv!codempleado & "',"
            sql &= ""
            sql &= "fechaventa='" & drv!fechaventa & "',"
            sql &= "nombrecliente='" & nombrecli & "',"
            sql &= "esboleta='" & esBoleta & "'"
            ' Unlike the other inserts, this one also passes _operatorCode and _isSynced to
            ' Insert_BD_Local.
            bd.Insert_BD_Local(CAJA_DEUDASCLIENTES, sql, _operatorCode, _isSynced)
        End If
        drv.Close()
    End Sub

    ''' <summary>
    ''' Uses the same read-then-increment counter scheme as ObtenerNumBono, here for the abono
    ''' counter.
    ''' </summary>
    Public Function ObtenerNumAbono(ByVal bd As Utilidades.ConexionBD) As Long
        Dim numabono As Long = 0
        Dim readerBD As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from " & CAJA_CONTADORABONOS)
        If readerBD.Read Then
            numabono = readerBD!cont_abonos
            Dim sql As String = "cont_abonos='" & numabono + 1 & "'"
            bd.Update_BD_Local(COMMON_CONTADORES, sql)
        End If
        readerBD.Close()

        Return numabono
    End Function

End Class
