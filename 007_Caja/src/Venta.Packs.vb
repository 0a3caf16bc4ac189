' Keeps a sale's pack records in step with the sale, working through the connection it is given.
' UpdateSaleAndPack updates the sale row first. It then calls UpdatePackIfExists, which runs a
' second update only when PackExists finds a matching row. Both insert entry points add one row
' for the pack, then loop over a lookup reader keyed on the pack code and insert one row per
' result. The three Read*ByCode functions each return a Double from the first row of a query, with
' fallback values taken from EmbeddedData.
Imports Utilidades.ConexionBD
Imports System.Data.SqlClient
Imports Utilidades.AccesoBD
Imports System.Windows.Forms
Imports Utilidades.Util
Imports Utilidades
Imports Caja.Busq
Imports Caja.LocVoz
Imports App

Partial Public Class Venta

    ''' <summary>
    ''' The update text is assembled from two pieces. The key string carries the service, article
    ''' and invoice codes. The same service code is then passed on as the pack code, so the pack
    ''' record for that invoice is refreshed after the sale row.
    ''' </summary>
    Private Sub UpdateSaleAndPack(ByVal conexion As Utilidades.ConexionBD, ByVal CodArticulo As Long, ByVal CodServicio As Long, ByVal numFactura As Long)
        Dim sql As String = StringTable.GetText(119518)
        sql = sql & StringTable.GetText(119545)

        conexion.Update_BD_Local(StringTable.GetText(120050), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, StringTable.GetText(119627) & CodServicio & StringTable.GetText(119646) & CodArticulo & StringTable.GetText(119733) & numFactura, 0)
        UpdatePackIfExists(conexion, CodServicio, numFactura)
    End Sub

    Private Sub UpdatePackIfExists(ByVal conexion As Utilidades.ConexionBD, ByVal CodServicio As Long, ByVal numFact As Long)

        ' PackExists queries through AppGlobals.Database, not through the conexion argument. The
        ' existence check therefore runs on that shared connection.
        If PackExists(CodServicio, numFact) Then
            Dim sql As String = StringTable.GetText(28817)
            ' Unlike the sale update, this key string holds only the service code and the invoice
            ' number.
            conexion.Update_BD_Local(StringTable.GetText(120109), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, StringTable.GetText(119627) & CodServicio & StringTable.GetText(119733) & numFact, 0)
        End If
    End Sub

    Private Function PackExists(ByVal CodPack As Long, ByVal numFact As Long) As Boolean
        Dim Result As Boolean = False

        ' One successful Read is enough to return True, and no row returns False. The reader is
        ' closed before either result is returned.
        Dim dr As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetText(120170) & CodPack & StringTable.GetText(119930) & numFact & StringTable.GetText(120293))
        If dr.Read Then
            Result = True
        End If
        dr.Close()
        Return Result
    End Function

    ''' <summary>
    ''' The pack row carries the invoice, pack and client codes. InsertPackRows then adds the pack's
    ''' component rows under the same invoice.
    ''' </summary>
    Private Sub InsertSaleDetailPack(ByVal conexion As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal CodPack As Long, ByVal CodCliente As Long)
        Dim sql As String = StringTable.GetText(24509) & numFactura & StringTable.GetText(6702)
        sql = sql & StringTable.GetText(119627) & CodPack & StringTable.GetText(6702)
        sql = sql & StringTable.GetText(106644)
        sql = sql & StringTable.GetText(120390) & CodCliente & StringTable.GetText(6702)

        conexion.Insert_BD_Local(StringTable.GetText(120413), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
        InsertPackRows(conexion, numFactura, CodPack)
    End Sub

    ''' <summary>
    ''' Builds the same pack row as InsertSaleDetailPack, but logs it under a different label. It
    ''' then expands through GuardarDetalleVentaPackServ, which uses a different lookup and copies
    ''' one column per row instead of two.
    ''' </summary>
    Private Sub InsertSaleDetailPackAndSave(ByVal conexion As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal CodPack As Long, ByVal CodCliente As Long)
        Dim sql As String = StringTable.GetText(24509) & numFactura & StringTable.GetText(6702)
        sql = sql & StringTable.GetText(119627) & CodPack & StringTable.GetText(6702)
        sql = sql & StringTable.GetText(106644)
        sql = sql & StringTable.GetText(120390) & CodCliente & StringTable.GetText(6702)

        conexion.Insert_BD_Local(StringTable.GetText(120460), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
        GuardarDetalleVentaPackServ(conexion, numFactura, CodPack)
    End Sub

    Private Sub InsertPackRows(ByVal conexion As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal CodPack As Long)
        Dim sql As String
        ' The reader stays open while each of its rows triggers an insert on the same conexion. If
        ' the lookup returns nothing, only the pack row already inserted remains.
        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(StringTable.GetText(120521) & CodPack)
        While dr.Read()
            sql = StringTable.GetText(24509) & numFactura & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(119627) & CodPack & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(120614) & dr(StringTable.GetText(33844)) & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(120623) & dr(StringTable.GetText(120650)) & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(120673)
            ' ToShortDateString formats today's date using the current culture. The stored text
            ' therefore depends on the machine's regional settings.
            sql = sql & StringTable.GetText(120698) & Date.Now.Date.ToShortDateString() & StringTable.GetText(6702)
            conexion.Insert_BD_Local(StringTable.GetText(120727), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' This method is Public, unlike the other members here, so it can be called directly as well
    ''' as through InsertSaleDetailPackAndSave.
    ''' </summary>
    Public Sub GuardarDetalleVentaPackServ(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long, ByVal CodPack As Long)
        Dim sql As String
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(StringTable.GetText(120774) & CodPack)
        While dr.Read()
            sql = StringTable.GetText(24509) & numFactura & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(119627) & CodPack & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(120623) & dr(StringTable.GetText(32983)) & StringTable.GetText(6702)
            sql = sql & StringTable.GetText(120673)
            sql = sql & StringTable.GetText(120698) & Date.Now.Date.ToShortDateString() & StringTable.GetText(6702)
            bd.Insert_BD_Local(StringTable.GetText(120867), sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' The query text is codigo appended directly to a fixed prefix. With no row, the Double
    ''' default read from EmbeddedData is returned. With a row whose column is DBNull, a separate
    ''' Int32 default is used instead.
    ''' </summary>
    Private Function ReadCantidadByCode(ByVal conexion As Utilidades.ConexionBD, ByVal codigo As String) As Double
        Dim Result As Double = EmbeddedData.ReadDouble(53784)
        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(StringTable.GetText(120926) & codigo)
        If dr.Read Then
            ' IIf evaluates both branches and returns Object, which is converted to Double on
            ' assignment.
            Result = IIf(IsDBNull(dr(StringTable.GetText(121017))), EmbeddedData.ReadInt32(53792), dr(StringTable.GetText(121017)))
        End If
        dr.Close()

        Return Result
    End Function

    ''' <summary>
    ''' Follows the same default, row and DBNull pattern as ReadCantidadByCode, with its own query,
    ''' column and defaults.
    ''' </summary>
    Private Function ReadPrecioByCode(ByVal conexion As Utilidades.ConexionBD, ByVal codigo As String) As Double
        Dim Result As Double = EmbeddedData.ReadDouble(53796)
        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(StringTable.GetText(121032) & codigo)
        If dr.Read Then
            Result = IIf(IsDBNull(dr(StringTable.GetText(121121))), EmbeddedData.ReadInt32(53804), dr(StringTable.GetText(121121)))
        End If
        dr.Close()

        Return Result
    End Function

    ''' <summary>
    ''' Follows the same pattern again, reading a different column with its own pair of EmbeddedData
    ''' defaults.
    ''' </summary>
    Private Function ReadImpuestoByCode(ByVal conexion As Utilidades.ConexionBD, ByVal codigo As String) As Double
        Dim Result As Double = EmbeddedData.ReadDouble(53808)
        Dim dr As DataTableReader = conexion.ConsultaBD_DataTableReader(StringTable.GetText(121134) & codigo)
        If dr.Read Then
            Result = IIf(IsDBNull(dr(StringTable.GetText(77522))), EmbeddedData.ReadInt32(53816), dr(StringTable.GetText(77522)))
        End If
        dr.Close()

        Return Result
    End Function

End Class
