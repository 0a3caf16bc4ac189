' Copies a sale's header and its detail row from the database into local storage, and removes a
' temporary sale. Each copy method picks a query by sale number, taking another form when esBoleta
' is set. It reads only the first row, builds a text of labelled values, and stores it with
' bd.Insert_BD_Local, tagged with the instance's _operatorCode and _isSynced. CopyVentaToLocal
' also stores three row values in AppGlobals, and BorrarVentaTemporal later passes those to
' GuardarIncidenciaModificacionEliminacion when the temporary sale turns out to be already closed.
Imports System.Drawing.Imaging
Imports Utilidades
Imports FacturacionElectronicaPV
Imports App

Partial Public Class Venta

    Private Sub CopyVentaToLocal(bd As ConexionBD, numVenta As Long, codigo As String, esBoleta As Boolean)
        Dim sql As String
        Dim reader As DataTableReader
        ' The query defaults to the non-boleta form keyed by numVenta, and the next line swaps it
        ' for boletas.
        Dim consulta As String = StringTable.GetString(125832) & numVenta
        If esBoleta Then consulta = StringTable.GetString(125925) & numVenta
        ' With AutoUpdate on, either query form can be replaced by one that also carries the
        ' latest modification number, but only when that number is greater than the stored
        ' constant.
        If AppGlobals.AutoUpdate Then
            Dim importe As Double = EmbeddedData.ReadDouble(54816)
            Dim ultimaModificacion As Long = AppGlobals.CurrentSale.ObtenerNumUltimaModificacion(bd, numVenta, importe)
            If ultimaModificacion > EmbeddedData.ReadInt32(54824) Then consulta = StringTable.GetString(126022) & numVenta & StringTable.GetString(126135) & ultimaModificacion
        End If
        ' Only the first row is used. If there is none, nothing is inserted and the AppGlobals
        ' values stay as they were.
        reader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read() Then
            ' Each pair appends a label fragment, the column value as text and the shared
            ' terminator fragment 6702. Values are concatenated as they stand, with no escaping
            ' added here.
            sql = StringTable.GetString(110133) & codigo & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(29522) & reader(StringTable.GetString(64050)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(110148) & reader(StringTable.GetString(32647)) & StringTable.GetString(6702)
            ' Null columns are replaced by embedded constants. IIf evaluates both branches, so it
            ' cannot guard an expression that would throw.
            sql = sql & StringTable.GetString(122492) & IIf(IsDBNull(reader(StringTable.GetString(110176))), EmbeddedData.ReadInt32(54828), reader(StringTable.GetString(110176))) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(122503) & IIf(IsDBNull(reader(StringTable.GetString(110208))), EmbeddedData.ReadInt32(54832), reader(StringTable.GetString(110208))) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(110229) & reader(StringTable.GetString(1056)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(110248) & IIf(IsDBNull(reader(StringTable.GetString(110271))), EmbeddedData.ReadInt32(54836), reader(StringTable.GetString(110271))) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(110292) & reader(StringTable.GetString(1198)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(6819) & IIf(IsDBNull(reader(StringTable.GetString(958))), EmbeddedData.ReadInt32(54840), reader(StringTable.GetString(958))) & StringTable.GetString(6702)
            ' The timestamp is the local current time, formatted with fragment 126160, not a value
            ' from the row.
            sql = sql & StringTable.GetString(13747) & Format(Now, StringTable.GetString(126160)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(110327) & reader(StringTable.GetString(110360)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(27898) & reader(StringTable.GetString(1754)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(6760) & reader(StringTable.GetString(1315)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(122751) & IIf(reader(StringTable.GetString(110534)) = EmbeddedData.ReadInt32(54844), EmbeddedData.ReadInt32(54852), EmbeddedData.ReadInt32(54856)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(13851) & reader(StringTable.GetString(91053)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(122809) & IIf(reader(StringTable.GetString(110624)) = EmbeddedData.ReadInt32(54860), EmbeddedData.ReadInt32(54868), EmbeddedData.ReadInt32(54872)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(122824) & reader(StringTable.GetString(110660)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(48660) & reader(StringTable.GetString(2338)) & StringTable.GetString(6702)
            ' These fragments are appended with no values between them.
            sql &= StringTable.GetString(7101)
            sql &= StringTable.GetString(7194)
            sql &= StringTable.GetString(116844)
            sql &= StringTable.GetString(116859)
            sql &= StringTable.GetString(116880)
            sql &= StringTable.GetString(117020)
            ' Three fields are written with an empty value.
            Dim vacio As String = ""
            sql = sql & StringTable.GetString(117039) & vacio & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(117066) & vacio & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(117095) & vacio & StringTable.GetString(6702)
            sql &= StringTable.GetString(117136)
            ' The row is stored only after every fragment has been appended, so the inserted text
            ' is complete or nothing is inserted.
            bd.Insert_BD_Local(StringTable.GetString(126171), sql, _operatorCode, _isSynced, "")
            ' These conversions throw on DBNull, so these three columns must be non-null for the
            ' copy to finish setting the globals.
            AppGlobals.LastLoginTicks = CLng(reader(StringTable.GetString(110360)))
            AppGlobals.LastLoginUser = CStr(reader(StringTable.GetString(1056)))
            AppGlobals.DiscountRate = CDbl(reader(StringTable.GetString(1198)))
        End If
        ' The reader is closed whether or not a row was read, but not if an earlier line throws.
        reader.Close()
    End Sub

    ''' <summary>
    ''' Mirrors CopyVentaToLocal for one detail row, with numVenta and numDetalle written from the
    ''' arguments rather than from the row.
    ''' </summary>
    Private Sub CopyDetalleToLocal(bd As ConexionBD, numVenta As Long, numDetalle As Long, fecha As Date, esBoleta As Boolean)
        Dim consulta As String = StringTable.GetString(126214) & numVenta
        If esBoleta Then consulta = StringTable.GetString(126307) & numVenta
        Dim reader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If reader.Read() Then
            Dim sql As String = StringTable.GetString(126404) & numVenta & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(126441) & numDetalle & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(126486) & reader(StringTable.GetString(64061)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(122786) & reader(StringTable.GetString(66530)) & StringTable.GetString(6702)
            sql = sql & StringTable.GetString(126503) & reader(StringTable.GetString(83670)) & StringTable.GetString(6702)
            ' Concatenating the Boolean writes its string form, "True" or "False".
            sql = sql & StringTable.GetString(108618) & esBoleta & StringTable.GetString(6702)
            bd.Insert_BD_Local(StringTable.GetString(126524), sql, _operatorCode, _isSynced, "")
        End If
        reader.Close()
    End Sub

    ''' <summary>
    ''' Annuls the detail and header, then deletes the detail and header, in that order. After that
    ''' it checks whether the temporary sale was already closed, and disco_num reaches only the
    ''' header annulment.
    ''' </summary>
    Public Sub BorrarVentaTemporal(bd As ConexionBD, numVentaTemporal As Long, Optional disco_num As String = Nothing, Optional EsBoleta As Boolean = False)

        AnularDetalle_Factura_Temp(bd, numVentaTemporal, EmbeddedData.ReadInt32(54876), "", EmbeddedData.ReadInt32(54880), EmbeddedData.ReadInt32(54884))
        AnularCabecera_Factura_Temp(bd, disco_num, numVentaTemporal, EmbeddedData.ReadInt32(54888))
        BorrarDetalle_Factura_Temp(bd, numVentaTemporal, EmbeddedData.ReadInt32(54892), "", EmbeddedData.ReadInt32(54896), EmbeddedData.ReadInt32(54900))
        BorrarCabecera_Factura_Temp(bd, numVentaTemporal)

        ' VentaYaCerrada receives the temporary number and this variable, and the value the
        ' variable holds afterwards is the one used by the update and both incidences.
        Dim ExisteVentaBD As Long = EmbeddedData.ReadInt32(54904)
        If VentaYaCerrada(bd, numVentaTemporal, ExisteVentaBD, EmbeddedData.ReadInt32(54908) <> 0) Then
            ' Updates the local record identified by ExisteVentaBD and EsBoleta under the current
            ' user, referencing the temporary sale number.
            bd.Update_BD_Local(StringTable.GetString(110704), StringTable.GetString(126557) & ExisteVentaBD & StringTable.GetString(126586) & EsBoleta & StringTable.GetString(6702), AppGlobals.CurrentUser, EmbeddedData.ReadInt32(54936) <> 0, StringTable.GetString(24218) & numVentaTemporal, EmbeddedData.ReadInt32(54940) <> 0, "", "", "", EmbeddedData.ReadInt32(54944))

            RegistrarIncidenciasVenta(bd, ExisteVentaBD)

            ' EsBoleta becomes 1 or 0 and is compared with an embedded constant to choose one of
            ' two incidence kinds. Both kinds pass the AppGlobals values that CopyVentaToLocal
            ' sets, so they reflect the last sale copied.
            If If(EsBoleta, 1, 0) = EmbeddedData.ReadInt32(54948) Then
                bd.GuardarIncidenciaModificacionEliminacion(StringTable.GetString(123150), CStr(ExisteVentaBD), CStr(AppGlobals.DiscountRate), StringTable.GetString(10259), StringTable.GetString(126623), AppGlobals.LastLoginTicks, AppGlobals.LastLoginUser)
            Else
                bd.GuardarIncidenciaModificacionEliminacion(StringTable.GetString(123183), CStr(ExisteVentaBD), CStr(AppGlobals.DiscountRate), StringTable.GetString(10259), StringTable.GetString(126630), AppGlobals.LastLoginTicks, AppGlobals.LastLoginUser)
            End If

        End If
    End Sub


End Class
