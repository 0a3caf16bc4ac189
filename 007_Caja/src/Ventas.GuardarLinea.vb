' Builds one text fragment from the cells of a sale line in a DataGridViewRow and writes it to the
' local database through ConexionBD. It inserts the line when EsNuevo is set and updates the
' matching line otherwise. Each value sits between a lead-in text and a closing text taken from
' StringTable, so the order of the appends below fixes the order of the fields. After either
' write, VentaYaCerrada is asked about AppGlobals.CurrentSaleNumber, and when it returns True an
' incident carrying the line's details is recorded.
Imports App

Partial Public Class Venta

    Private Sub SaveSaleRow(ByVal oBD As Utilidades.ConexionBD, ByVal oRowProducto As DataGridViewRow, ByVal EsNuevo As Boolean)
        Dim Sql As String = ""
        ' The sale number comes from AppGlobals.CurrentSaleNumber, not from the row, so the
        ' current sale must be set before this is called.
        Sql = StringTable.GetString(6677) & AppGlobals.CurrentSaleNumber & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6705) & oRowProducto.Cells(StringTable.GetString(3062)).Value & StringTable.GetString(6702)
        ' Cell 3085 has the StringTable 4698 text removed only when cell 3446 equals the
        ' StringTable 4693 value; otherwise it is appended as it stands.
        If oRowProducto.Cells(StringTable.GetString(3446)).Value = StringTable.GetString(4693) Then
            Sql = Sql & StringTable.GetString(6720) & Replace(CStr(oRowProducto.Cells(StringTable.GetString(3085)).Value), StringTable.GetString(4698), "", EmbeddedData.ReadInt32(51284), EmbeddedData.ReadInt32(51288), CType(EmbeddedData.ReadInt32(51292), CompareMethod)) & StringTable.GetString(6702)
        Else
            Sql = Sql & StringTable.GetString(6720) & oRowProducto.Cells(StringTable.GetString(3085)).Value & StringTable.GetString(6702)
        End If
        Sql = Sql & StringTable.GetString(109077) & oRowProducto.Cells(StringTable.GetString(3203)).Value & StringTable.GetString(6702)
        ' CDbl runs before any database call, so a cell holding DBNull or non-numeric text raises
        ' an exception and nothing is written; the resulting Double is turned into text with the
        ' current culture's number format.
        Sql = Sql & StringTable.GetString(6760) & CDbl(oRowProducto.Cells(StringTable.GetString(3230)).Value) & StringTable.GetString(6702)
        ' Two cells pass through AppGlobals.TruncateToTwoDecimals before being appended, while the
        ' other numeric cells go in as plain CDbl values.
        Sql = Sql & StringTable.GetString(27845) & AppGlobals.TruncateToTwoDecimals(CDbl(oRowProducto.Cells(StringTable.GetString(900)).Value)) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6819) & CDbl(oRowProducto.Cells(StringTable.GetString(3141)).Value) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6840) & CDbl(oRowProducto.Cells(StringTable.GetString(3108)).Value) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6865) & AppGlobals.TruncateToTwoDecimals(CDbl(oRowProducto.Cells(StringTable.GetString(3351)).Value)) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6884) & oRowProducto.Cells(StringTable.GetString(3378)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6911) & oRowProducto.Cells(StringTable.GetString(1827)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6928) & oRowProducto.Cells(StringTable.GetString(3413)).Value & StringTable.GetString(6702)
        ' IIf evaluates both branches, so cell 3170 is always read; its value is written only when
        ' cell 3413 differs from the embedded number, and an empty string is written otherwise.
        Sql = Sql & StringTable.GetString(6953) & IIf(oRowProducto.Cells(StringTable.GetString(3413)).Value = EmbeddedData.ReadInt32(51296), "", oRowProducto.Cells(StringTable.GetString(3170)).Value) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(6984) & oRowProducto.Cells(StringTable.GetString(3446)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(48660) & CDbl(oRowProducto.Cells(StringTable.GetString(3508)).Value) & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(7032) & oRowProducto.Cells(StringTable.GetString(3539)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(7063) & oRowProducto.Cells(StringTable.GetString(3477)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(7086) & oRowProducto.Cells(StringTable.GetString(3611)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(113359) & oRowProducto.Cells(StringTable.GetString(2696)).Value & StringTable.GetString(6702)
        ' These four fragments carry no row value and are appended as fixed text.
        Sql = Sql & StringTable.GetString(7101)
        Sql = Sql & StringTable.GetString(7128)
        Sql = Sql & StringTable.GetString(7171)
        Sql = Sql & StringTable.GetString(7194)
        Sql = Sql & StringTable.GetString(7231) & oRowProducto.Cells(StringTable.GetString(4772)).Value & StringTable.GetString(6702)
        Sql = Sql & StringTable.GetString(7267) & oRowProducto.Cells(StringTable.GetString(4804)).Value & StringTable.GetString(6702)

        ' Both branches target the same table name and pass the operator code and sync flag held
        ' by this instance.
        If EsNuevo Then
            oBD.Insert_BD_Local(StringTable.GetString(7343), Sql, _operatorCode, _isSynced, "")
            ' idVentaHistorial starts from an embedded value, is handed to VentaYaCerrada and is
            ' then placed in the incident texts.
            Dim idVentaHistorial As Long = EmbeddedData.ReadInt32(51304)
            If Me.VentaYaCerrada(oBD, AppGlobals.CurrentSaleNumber, idVentaHistorial, EmbeddedData.ReadInt32(51308) <> 0) Then
                oBD.GenerarIncidencia(StringTable.GetString(109369), StringTable.GetString(109400) & idVentaHistorial, "", "", CStr(EmbeddedData.ReadInt32(51312)), CLng(oRowProducto.Cells(StringTable.GetString(3413)).Value),
                    StringTable.GetString(109429) & idVentaHistorial & StringTable.GetString(113406) & Replace(CStr(oRowProducto.Cells(StringTable.GetString(3085)).Value), StringTable.GetString(4698), "", EmbeddedData.ReadInt32(51336), EmbeddedData.ReadInt32(51340), CType(EmbeddedData.ReadInt32(51344), CompareMethod)) & StringTable.GetString(113479) & oRowProducto.Cells(StringTable.GetString(900)).Value)
            End If
        Else
            ' The update is keyed by the current sale number and cell 3611, the same cell appended
            ' to the field list above.
            oBD.Update_BD_Local(StringTable.GetString(7343), Sql, _operatorCode, _isSynced, StringTable.GetString(29174) & AppGlobals.CurrentSaleNumber & StringTable.GetString(109048) & oRowProducto.Cells(StringTable.GetString(3611)).Value, EmbeddedData.ReadInt32(51352) <> 0, "", "", "", EmbeddedData.ReadInt32(51356))
            Dim idVentaHistorial As Long = EmbeddedData.ReadInt32(51360)
            If Me.VentaYaCerrada(oBD, AppGlobals.CurrentSaleNumber, idVentaHistorial, EmbeddedData.ReadInt32(51364) <> 0) Then
                ' Same incident as in the insert branch except for the StringTable text placed
                ' before the product value, which lets the two cases be told apart.
                oBD.GenerarIncidencia(StringTable.GetString(109369), StringTable.GetString(109400) & idVentaHistorial, "", "", CStr(EmbeddedData.ReadInt32(51368)), CLng(oRowProducto.Cells(StringTable.GetString(3413)).Value),
                    StringTable.GetString(109429) & idVentaHistorial & StringTable.GetString(113534) & Replace(CStr(oRowProducto.Cells(StringTable.GetString(3085)).Value), StringTable.GetString(4698), "", EmbeddedData.ReadInt32(51392), EmbeddedData.ReadInt32(51396), CType(EmbeddedData.ReadInt32(51400), CompareMethod)) & StringTable.GetString(113479) & oRowProducto.Cells(StringTable.GetString(900)).Value)
            End If
        End If
    End Sub

End Class
