Option Strict Off
Option Explicit On
Imports Resources
Imports Utilidades

Partial Public Class Listados_Ventas

    ''' <summary>
    ''' The deleted sales of the old database that 030's listing (its CrearListadoVentasEliminada) asks for: the voided
    ''' invoices (Ven_Est 'ANU') of the period, added to VentasEliminada, which the caller has emptied.
    ''' </summary>
    Public Sub CrearListadoVentasEliminada()
        Dim dt As New DataTable
        Dim da As New OleDb.OleDbDataAdapter("select * from VentasEliminada", conexionInformes)
        Dim cb As New OleDb.OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dt)

        Dim VLSQL As String = "SELECT Ven_Nfact, Fecha, Ven_Tot, Ven_Imp FROM VENTAS " &
                "WHERE FECHA Between #" & Format(Desde, _dateFormat) & "# And #" & Format(Hasta, _dateFormat) & "# AND Ven_Est='ANU' "
        If tiendaSel <> "" Then
            VLSQL = VLSQL & StringPool.DecodeString(40327) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(40404) & Replace(tiendaSel, "'", "''") & StringPool.DecodeString(1098)
        End If
        Dim reader As DataTableReader = SalesDatabase.ConsultaBD_DataTableReader(VLSQL)
        While reader.Read
            Dim nRow As DataRow = dt.NewRow
            nRow("Numero_Factura") = reader("Ven_Nfact")
            nRow("Fecha") = reader("Fecha")
            nRow("iva") = reader("Ven_Imp")
            ' As in the tax listing: with tax included Ven_Tot is the gross amount, else the base.
            If impuestoincluido Then
                nRow("Total") = reader("Ven_Tot")
                nRow("Base_imponible") = reader("Ven_Tot") - reader("Ven_Imp")
            Else
                nRow("Base_imponible") = reader("Ven_Tot")
                nRow("Total") = reader("Ven_Tot") + reader("Ven_Imp")
            End If
            dt.Rows.Add(nRow)
        End While
        reader.Close()
        da.Update(dt)
    End Sub

End Class
