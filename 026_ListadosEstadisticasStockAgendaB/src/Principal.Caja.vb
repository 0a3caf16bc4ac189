' Gives the cash listings a caption translation lookup, period totals for gift cards and deposits,
' and payment method names looked up by invoice number. SumaPeriodo and NomFormaPago run OleDb
' commands on bd._conexion with the dates or number as parameters. The overloads with an extra
' Boolean forward to the three- or four-argument versions. The total functions do not pass
' terminal or tiendaSel on, so each total covers the whole period.
Imports Utilidades

' Funciones de Principal que los listados de caja (030) llaman y que no están en Busquedas_Informes.vb.
Partial Module Principal

    ''' <summary>Traducción del texto (tabla traducciones); sin traducción devuelve el texto y lo anota.</summary>
    Public Function traducirTexto(bd As ConexionBD, origen As String) As String
        Dim traducido As String = origen
        ' Single quotes are doubled so the text stays inside the SQL literal.
        Dim tabla_trad As DataTableReader = bd.ConsultaBD_DataTableReader("select traduccion from traducciones where caption like '" & Replace(origen, "'", "''") & "'")
        If tabla_trad.Read Then
            If Not IsDBNull(tabla_trad.Item("traduccion")) Then
                ' A Null or empty translation leaves the original text as the result.
                If tabla_trad.Item("traduccion").ToString.Length > 0 Then traducido = tabla_trad.Item("traduccion").ToString
            End If
        Else
            Dim maximo As Long = 1
            Dim tabla_max As DataTableReader = bd.ConsultaBD_DataTableReader("Select max(identificador) as maximo from traducciones")
            ' An empty table gives a Null max, so the new identifier is 0 + 1 = 1; a max of 7
            ' gives 8.
            If tabla_max.Read Then maximo = IIf(IsDBNull(tabla_max.Item("maximo")), 0, tabla_max.Item("maximo")) + 1
            tabla_max.Close()
            ' The caption is stored without a translation, so a later call finds its row and
            ' returns the original text.
            bd.GrabacionBD("Insert into traducciones (identificador,caption) values (" & maximo & ",'" & Replace(origen, "'", "''") & "')")
        End If
        Return traducido
    End Function

    ''' <summary>Lo cobrado con tarjetas regalo/monederos en el periodo (cobrostarjetasregalo).</summary>
    Public Function ObtenerTotalCobrosTarjetasRegalo(bd As ConexionBD, desde As Date, hasta As Date, terminal As Integer, tiendaSel As String) As Double
        Return SumaPeriodo(bd, "cobrostarjetasregalo", "importe", desde, hasta)
    End Function

    ''' <summary>Lo vendido en tarjetas regalo/monederos en el periodo (Facturas_TarjetaRegalo).</summary>
    Public Function ObtenerTotalVentasTarjetasRegalo(bd As ConexionBD, desde As Date, hasta As Date, terminal As Integer, tiendaSel As String) As Double
        Return SumaPeriodo(bd, "Facturas_TarjetaRegalo", "Importe", desde, hasta)
    End Function

    ''' <summary>El dinero entregado a cuenta (depósitos) en el periodo (Facturas_DineroDeposito).</summary>
    Public Function ObtenerTotalVentasDineroDeposito(bd As ConexionBD, desde As Date, hasta As Date, terminal As Integer, tiendaSel As String) As Double
        Return SumaPeriodo(bd, "Facturas_DineroDeposito", "Importe", desde, hasta)
    End Function

    Friend Function ObtenerNomFormaPagoTarjetaRegalo(bd As ConexionBD, numero As Object) As String
        Return NomFormaPago(bd, "Facturas_TarjetaRegalo", numero)
    End Function

    Friend Function ObtenerNomFormaPagoDineroDeposito(bd As ConexionBD, numero As Object) As String
        Return NomFormaPago(bd, "Facturas_DineroDeposito", numero)
    End Function

    ' Los listados de caja pasan un cuarto argumento (siempre False) que la copia de 026 no recibe.
    Friend Function tiene_deuda(bd As ConexionBD, numFactura As Long, ByRef importeDeuda As Double, otro As Boolean) As Boolean
        ' The Boolean is dropped and the call goes to the three-argument overload.
        Return tiene_deuda(bd, numFactura, importeDeuda)
    End Function

    Friend Function ObtenerEmpleadosVentaCompartida(bd As ConexionBD, numFactura As Long, codDetalle As Long, tipo_venta As String, otro As Boolean) As String
        Return ObtenerEmpleadosVentaCompartida(bd, numFactura, codDetalle, tipo_venta)
    End Function

    Private Function SumaPeriodo(bd As ConexionBD, tabla As String, columna As String, desde As Date, hasta As Date) As Double
        ' OleDb binds ? by position, so desde must be added before hasta; BETWEEN includes both
        ' dates.
        Using cmd As New OleDb.OleDbCommand("SELECT SUM(" & columna & ") FROM " & tabla & " WHERE Fecha BETWEEN ? AND ?", bd._conexion)
            cmd.Parameters.AddWithValue("?", desde)
            cmd.Parameters.AddWithValue("?", hasta)
            Dim total = cmd.ExecuteScalar()
            ' No matching rows give a Null sum, which is returned as 0.
            Return If(total Is Nothing OrElse IsDBNull(total), 0, CDbl(total))
        End Using
    End Function

    Private Function NomFormaPago(bd As ConexionBD, tabla As String, numero As Object) As String
        Using cmd As New OleDb.OleDbCommand("SELECT codFormaPago FROM " & tabla & " WHERE Numero = ?", bd._conexion)
            cmd.Parameters.AddWithValue("?", numero)
            Dim codigo = cmd.ExecuteScalar()
            ' An unknown number or a Null code gives an empty name; otherwise the code, converted
            ' to Long, is resolved by obtenerNomFormaPagoXCodigo.
            If codigo Is Nothing OrElse IsDBNull(codigo) Then Return ""
            Return obtenerNomFormaPagoXCodigo(bd, CLng(codigo))
        End Using
    End Function
End Module
