' Tracks prepaid bonus packages for a sale. BonoActivo finds a customer's unexpired bonus that
' covers a service or course item, then compares its contracted uses with the highest count
' recorded in ConteoVenta, which CountUsedBonus reads. InsertBonoLog writes a new ConteoVenta row
' and then calls DesactivarBono, which marks the bonus inactive once CBonoM equals that used
' count, so the log row must exist before the check runs. GrabarDetalle_FacturaCompartida copies
' the detail lines of a temporary sale under a real invoice or receipt number.
Partial Public Class Venta

    ''' <summary>
    ''' Returns the ControlBonos setting unless an available bonus is found, in which case it
    ''' returns True and fills the three ByRef outputs. Products are never checked, and they leave
    ''' the outputs untouched.
    ''' </summary>
    Public Function BonoActivo(ByVal bd As Utilidades.ConexionBD, ByVal codItem As Long, ByVal codCliente As Long, ByVal tipo_item As String, ByRef numeroBono As Long, ByRef contratadas As Integer, ByRef utilizadas As Integer) As Boolean
        Dim resultado As Boolean = My.Settings.ControlBonos
        Dim bonos As Integer = My.Settings.NumBonosPorDefecto
        Dim colItem, tablaItem As String

        ' The expiry comparison formats today's date with this pattern. Databases whose connection
        ' string contains either of two markers switch to day-first order.
        Dim formatoFechaLaAnterior As String = "MM/dd/yyyy"
        Dim formatoFechaLaAnteriorSegundaVersion As Boolean = My.Settings.condicionPromocion

        If LCase(bd._conexion.ConnectionString).Contains("mvp") Or LCase(bd._conexion.ConnectionString).Contains("pridabex") Then
            formatoFechaLaAnteriorSegundaVersion = My.Settings.ControlBonos
            formatoFechaLaAnterior = "dd/MM/yyyy"
        End If

        If tipo_item <> Utilidades.Constantes.PRODUCTO Then
            Dim Sql As String
            Dim dtr As DataTableReader
            ' Pensions share the service tables, and the Guarderia type shares the course tables.
            Select Case tipo_item
                Case Utilidades.Constantes.SERVICIO
                    tablaItem = "ServicioTipoBonos"
                    colItem = "CServTipoBonos"
                Case Utilidades.Constantes.CURSO
                    tablaItem = "CursoTipoBonos"
                    colItem = "CCurTipoBonos"
                Case Utilidades.Constantes.PENSION
                    tablaItem = "ServicioTipoBonos"
                    colItem = "CServTipoBonos"
                Case "Guarderia"
                    tablaItem = "CursoTipoBonos"
                    colItem = "CCurTipoBonos"
            End Select

            ' Sums the item-type column across every unexpired bonus of this customer that covers
            ' this item, and keeps the highest bonus number and the highest CBonoM.
            Sql = "select MAX(CBonoNum) As NumBono, sum(bono." & colItem & ") As Contratadas, MAX(bono.CBonoM) As CBonoM FROM Bono bono INNER JOIN " & tablaItem & " tb ON bono.IdBono = tb." & colItem & " WHERE fechaCaducidad>='" & Format(DateTime.Now, formatoFechaLaAnterior) & "' and CBonoCliente = '" & codCliente & "' and bono.IdBono in (select IdBono FROM " & tablaItem & " WHERE CodItem = '" & codItem & "')"
            dtr = bd.ConsultaBD_DataTableReader(Sql)
            ' An aggregate query always returns one row, so a null NumBono means no matching
            ' bonus.
            If dtr.Read() AndAlso Not IsDBNull(dtr("NumBono")) Then
                bonos = CountUsedBonus(bd, dtr("NumBono"))
                ' A bonus is available only while the contracted sum exceeds the used count. For
                ' example, 10 contracted and 10 used gives no bonus. The used count is taken for
                ' the highest bonus number only.
                If dtr("Contratadas") > bonos Then
                    numeroBono = dtr("NumBono")
                    contratadas = dtr("CBonoM")
                    utilizadas = bonos
                    resultado = True
                End If
            End If
            dtr.Close()
        End If

        Return resultado

    End Function
    Private Function CountUsedBonus(ByVal bd As Utilidades.ConexionBD, ByVal numBono As Long) As Integer
        Dim resultado As Integer = 0
        ' The largest CV_MaxNum logged for the bonus is its used count. With no rows, the count
        ' stays 0.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader("SELECT max(CV_MaxNum) As Utilizadas FROM ConteoVenta WHERE CV_IdBono = " & numBono)
        If dtr.Read AndAlso Not IsDBNull(dtr("Utilizadas")) Then
            resultado = dtr("Utilizadas")
        End If
        dtr.Close()
        Return resultado
    End Function
    Private Sub InsertBonoLog(ByVal bd As Utilidades.ConexionBD, ByVal numBono As Long, ByVal numVenta As Long, ByVal maxNum As String)
        Dim qcv As String = "'" & numBono & "', "

        qcv += "'" & Date.Now.Date & "', "
        qcv += "'" & numVenta & "', "
        ' maxNum is stored as given, with its quotes doubled. CountUsedBonus later reads the
        ' maximum, so the row with the greatest value sets the used count.
        qcv += "'" & Replace(maxNum, "'", "''") & "', "

        bd.Insert_BD_Local("ConteoVenta", qcv, _operatorCode, _isSynced, "")

        DesactivarBono(bd, numBono)
    End Sub
    Public Sub DesactivarBono(ByVal bd As Utilidades.ConexionBD, ByVal NumBono As Long)
        Dim qBono, sqlCliente As String
        Dim dtr As DataTableReader
        sqlCliente = "Select * from Bono where CBonoNum=" & NumBono
        dtr = bd.ConsultaBD_DataTableReader(sqlCliente)
        If (dtr.Read()) Then
            ' Deactivates only on exact equality, for example CBonoM 5 and a highest logged count
            ' of 5. A missing bonus row does nothing.
            If dtr("CBonoM") = CountUsedBonus(bd, NumBono) Then
                qBono = "CBonoActivo='N'"
                bd.Update_BD_Local("Bono", qBono, "CBonoNum", _isSynced, "CBonoNum=" & NumBono, False, "", "", "", 0)
            End If
        End If
        dtr.Close()
    End Sub

    Public Sub GrabarDetalle_FacturaCompartida(ByVal bd As Utilidades.ConexionBD, ByVal numFacturaReal As Long, ByVal NumVentaTemp As Long, ByVal esBoleta As Boolean)
        Dim InsertSQL As String = ""
        ' Selects the detail lines whose DetFacturado equals the temporary sale number.
        Dim sql As String = "select * from DetallesVenta where DetFacturado = " & NumVentaTemp
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)

        While dtr.Read()
            InsertSQL = "'" & numFacturaReal & "', "
            InsertSQL = InsertSQL & "'" & Replace(dtr("DetCantidad") & "", "'", "''") & "', "
            InsertSQL = InsertSQL & "'" & Replace(dtr("DetProducto") & "", "'", "''") & "', "
            InsertSQL = InsertSQL & "'" & Replace(dtr("DetPVP") & "", "'", "''") & "', "
            InsertSQL = InsertSQL & "'" & Replace(dtr("DetTipoIva") & "", "'", "''") & "', "
            InsertSQL = InsertSQL & "'" & Replace(dtr("DetImporte") & "", "'", "''") & "', "

            ' esBoleta picks the target table. Each copied line keeps its quantity, product,
            ' price, VAT type and amount under the real number.
            If esBoleta Then
                bd.Insert_BD_Local("DetallesBoleta", InsertSQL, _operatorCode, _isSynced, "")
            Else
                bd.Insert_BD_Local("DetallesVenta", InsertSQL, _operatorCode, _isSynced, "")
            End If
        End While
        dtr.Close()
    End Sub

End Class
