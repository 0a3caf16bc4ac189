' Reads opening dates, payment form and closed status from Caja_Cabecera, deletes pending sale
' data from the temporary tables, and loads a pending sale's header with its employee. SQL is
' built by joining the numeric arguments into the text and runs through the ConexionBD passed in,
' and each query method closes its DataTableReader before returning. Deleting temporary detail
' lines goes on to Ventas_Compartidas_temp only when the detail delete reports affected rows.
' ObtenerDatosCabecera calls ObtenerEmpleadoXCodigo, which in turn fetches the employee's shared
' commission.
Imports Utilidades
Imports App

Partial Public Class Venta

    ''' <summary>
    ''' Matches on both the sale number and the invoice already paid with a receipt. With no row, it
    ''' returns today's date and formapago keeps the caller's value. A null Cod_Forma_Pago sets
    ''' formapago to 0.
    ''' </summary>
    Public Function obtenerFechaVentaYaCerrada_ConFormaPagoBoleta(bd As ConexionBD, numVenta As Long, numFacturayaCerrada As Long, ByRef formapago As Long) As Date
        Dim fechaparam As Date = Date.Now.Date
        Dim sql As String = "select Fecha_Apertura,Cod_Forma_Pago from Caja_Cabecera where Num_Venta =" & numVenta & " And Num_Factura_Ya_Pagada_Con_boleta = " & numFacturayaCerrada
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            If (IsDBNull(dr.Item("Fecha_Apertura")) = False) Then
                fechaparam = CDate(dr.Item("Fecha_Apertura"))
            End If
            formapago = IIf(IsDBNull(dr.Item("Cod_Forma_Pago")), 0, dr.Item("Cod_Forma_Pago"))
        End If
        dr.Close()
        Return fechaparam
    End Function

    ''' <summary>
    ''' esBoleta picks the column to match: Num_Boleta when True, Num_Factura otherwise. Only the
    ''' first row is read, and no row or a null Fecha_Apertura gives today's date.
    ''' </summary>
    Public Function obtenerFechaVentaYaCerrada(bd As ConexionBD, numFacturayaCerrada As Long, esBoleta As Boolean) As Date
        Dim fechaparam As Date = Date.Now.Date
        Dim sql As String = "select Fecha_Apertura from Caja_Cabecera where Num_Factura = " & numFacturayaCerrada
        If esBoleta = True Then
            sql = "select Fecha_Apertura from Caja_Cabecera where Num_Boleta = " & numFacturayaCerrada
        End If
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            If (IsDBNull(dr.Item("Fecha_Apertura")) = False) Then
                fechaparam = CDate(dr.Item("Fecha_Apertura"))
            End If
        End If
        dr.Close()
        Return fechaparam
    End Function

    Public Function VentaYaCerradaEsBoleta(bd As ConexionBD, numVenta As Long) As Boolean
        Dim result As Boolean = False
        ' Sorting Esta_cerrada descending puts a closed row first when the sale has several header
        ' rows, so reading one row tells whether any of them is closed.
        Dim sql As String = "SELECT Esta_cerrada FROM Caja_Cabecera WHERE Num_venta = " & numVenta & " ORDER BY Esta_cerrada DESC "
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            If dr.Item("Esta_cerrada") = True Then
                result = True
            End If
        End If
        dr.Close()
        Return result
    End Function

    ''' <summary>
    ''' With codigo at its default -1, or any value not above 0, every temporary line of the sale is
    ''' deleted. A positive codigo narrows the delete to one line by code, item type, employee and
    ''' Orden_Detalle_Factura.
    ''' </summary>
    Public Sub BorrarDetalle_Factura_Temp(bd As ConexionBD, numVenta As Long, Optional codigo As Long = -1, Optional tipo_item As String = "", Optional codEmp As Long = -1, Optional linea As Integer = -1)
        Dim sql As String = "DELETE FROM Detalle_Factura_Temp WHERE Num_Venta = " & numVenta
        If codigo > 0 Then
            ' Single quotes in tipo_item are doubled so the text literal stays closed, for example
            ' a'b becomes a''b.
            sql += " AND Codigo = " & codigo &
                " AND Tipo_Item = '" & Replace(tipo_item, "'", "''") &
                "' AND Cod_Empleado = " & codEmp &
                " AND Orden_Detalle_Factura=" & linea
        End If
        Dim resultadoGrabar As Integer = bd.GrabacionBD(sql)
        ' The same codigo is passed on, so a whole-sale delete also clears every shared row of the
        ' sale. A delete that removed nothing leaves shared rows untouched.
        If resultadoGrabar > 0 Then
            Borrar_Ventas_Compartidas_Temp(bd, numVenta, codigo, tipo_item)
        End If
    End Sub

    Public Sub BorrarDetalle_Factura_Temp(bd As ConexionBD, numVenta As Long, fila As DataGridViewRow)
        ' Cell values are converted implicitly to the Long, String and Integer parameters of the
        ' overload above.
        BorrarDetalle_Factura_Temp(bd, numVenta, fila.Cells("CodigoServicio").Value, fila.Cells("TipoServicio").Value, fila.Cells("Cod_Empleado").Value, fila.Cells("linea").Value)
    End Sub

    Public Sub Borrar_Ventas_Compartidas_Temp(bd As ConexionBD, numVenta As Long, Optional codigo As Long = -1, Optional tipo_item As String = "")
        Dim sql As String = "DELETE FROM Ventas_Compartidas_temp WHERE Num_Venta = " & numVenta
        ' A positive codigo limits the delete to that item's rows with Linea 0 and Cod_forma_pago
        ' 0. Employee and detail line are not part of this filter.
        If codigo > 0 Then
            sql += " AND Codigo = " & codigo &
                " AND Linea = 0" &
                " AND Tipo_Item = '" & Replace(tipo_item, "'", "''") &
                "' AND Cod_forma_pago = 0"
        End If
        Dim resultadoGrabar As Integer = bd.GrabacionBD(sql)
    End Sub

    Public Sub BorrarCabecera_Factura_Temp(bd As ConexionBD, numVenta As Long)
        Dim sql As String = "DELETE FROM Cabecera_Factura_Temp WHERE Num_Venta = " & numVenta
        Dim resultadoGrabar As Integer = bd.GrabacionBD(sql)
    End Sub

    ''' <summary>
    ''' The ByRef outputs are assigned only when a header row exists. Otherwise they keep the
    ''' caller's values.
    ''' </summary>
    Public Sub ObtenerDatosCabecera(bd As ConexionBD, numVenta As Long, ByRef emp As Object, ByRef codCliente As Long, ByRef fechaInicio As Date, ByRef totalCabecera As Double)
        Dim sql As String = "SELECT  Cod_Empleado, Cod_Cliente,Fecha_Inicio, TCV,Total_Cabecera FROM Cabecera_Factura_Temp where Num_Venta = " & numVenta
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read() Then
            emp = ObtenerEmpleadoXCodigo(bd, dr.Item("Cod_Empleado"))
            codCliente = dr.Item("Cod_Cliente")
            fechaInicio = dr.Item("Fecha_Inicio")
            Dim tcv As Double
            Dim total As Double
            ' Both branches set totalCabecera to Total_Cabecera, or to 0 when it is null.
            If AppGlobals.PricesIncludeTax Then
                tcv = IIf(IsDBNull(dr.Item("TCV")), 0, dr.Item("TCV"))
                total = If(IsDBNull(dr.Item("Total_Cabecera")), 0, CDbl(dr.Item("Total_Cabecera")))
                totalCabecera = IIf(IsDBNull(dr.Item("Total_Cabecera")), 0, total)
            Else
                totalCabecera = IIf(IsDBNull(dr.Item("Total_Cabecera")), 0, dr.Item("Total_Cabecera"))
            End If
        End If
        dr.Close()
    End Sub

    ''' <summary>
    ''' Returns Nothing when no employee has this code.
    ''' </summary>
    Public Function ObtenerEmpleadoXCodigo(bd As ConexionBD, codigo As Long) As Object
        Dim emp As AppGlobals.PersonRecord = Nothing
        Dim sql As String = "SELECT Orden_Id, Nombre, Apellido_Paterno, Matricula, Usuario_Despacho, Usuario_SAC," &
            " Usuario_Cajero,Run_Empleado,Comision_Porcentaje " &
            " FROM EMPLEADOS WHERE Cod_Empleado = " & codigo
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        If dr.Read Then
            ' The commission lookup runs while this reader is still open.
            emp = New AppGlobals.PersonRecord(dr.Item("Orden_Id").ToString,
                               dr.Item("Nombre").ToString,
                               dr.Item("Apellido_Paterno").ToString,
                               dr.Item("Matricula").ToString, dr.Item("Usuario_Despacho").ToString, dr.Item("Usuario_SAC").ToString, dr.Item("Usuario_cajero").ToString, obtenerComisionCompartidaXCodEmpleado(bd, codigo))
        End If
        dr.Close()
        Return emp
    End Function

End Class
