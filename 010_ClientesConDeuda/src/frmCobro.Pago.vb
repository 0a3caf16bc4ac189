' Records a debt payment, rewrites a set of stored values and later restores them, and saves two
' checkbox options. GuardarPago inserts the payment row from the form's total, the employee and
' payment-method Tags and, in one case, the mixed cash and card boxes. It may then run a further
' update on that payment. ModObservFinTicket returns the values it read before overwriting them
' with this payment's amounts, and RestaurarObservFinTicket takes that list and writes it back.
' The two checkbox handlers store a box's state each time it changes.
Imports Holders

Partial Public Class frmCobro
    Inherits System.Windows.Forms.Form

    Public Function ModObservFinTicket(entrega As Double) As List(Of String)
        Dim MiList As New List(Of String)
        Dim diferencia As Double
        ' diferencia is positive when less is handed over than the total; for example, a total of
        ' 50 with 30 handed over gives 20.
        diferencia = txtTotal.Text - entrega
        Dim dr As DataTableReader = AppState.Database2.ConsultaBD_DataTableReader(StringTable.GetString(17866))
        ' The rows are read before any update below, so the returned list holds the values as they
        ' were before this payment.
        While dr.Read
            MiList.Add(dr(StringTable.GetString(18036)))
        End While
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18084), "", NumberTable.GetNumber(7180) <> 0, StringTable.GetString(18171), NumberTable.GetNumber(7184) <> 0, "", "", "", NumberTable.GetNumber(7188))
        ' Each of the four amount updates formats its number with AppState.NumDecimales, so they
        ' all carry the same decimal count.
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18198) & FormatNumber(_amountPaid, AppState.NumDecimales, NumberTable.GetNumber(7192), NumberTable.GetNumber(7196), NumberTable.GetNumber(7200)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7204) <> 0, StringTable.GetString(18253), NumberTable.GetNumber(7208) <> 0, "", "", "", NumberTable.GetNumber(7212))
        ' _amountPaid is the caller's amount from the constructor, while the displayed total comes
        ' from the database, so this difference can be non-zero; for example, 80 passed in against
        ' a shown 50 gives 30.
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18280) & FormatNumber(_amountPaid - txtTotal.Text, AppState.NumDecimales, NumberTable.GetNumber(7216), NumberTable.GetNumber(7220), NumberTable.GetNumber(7224)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7228) <> 0, StringTable.GetString(18329), NumberTable.GetNumber(7232) <> 0, "", "", "", NumberTable.GetNumber(7236))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18356) & FormatNumber(entrega, AppState.NumDecimales, NumberTable.GetNumber(7240), NumberTable.GetNumber(7244), NumberTable.GetNumber(7248)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7252) <> 0, StringTable.GetString(18401), NumberTable.GetNumber(7256) <> 0, "", "", "", NumberTable.GetNumber(7260))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18428) & FormatNumber(diferencia, AppState.NumDecimales, NumberTable.GetNumber(7264), NumberTable.GetNumber(7268), NumberTable.GetNumber(7272)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7276) <> 0, StringTable.GetString(18503), NumberTable.GetNumber(7280) <> 0, "", "", "", NumberTable.GetNumber(7284))
        Return MiList
    End Function
    Public Sub RestaurarObservFinTicket(cadena As List(Of String))
        ' Each update here uses the same condition as the matching update in ModObservFinTicket,
        ' so the list that method returned supplies the values written back under those
        ' conditions. The list must hold an item for every index taken here.
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18530) & cadena(NumberTable.GetNumber(7288)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7292) <> 0, StringTable.GetString(18171), NumberTable.GetNumber(7296) <> 0, "", "", "", NumberTable.GetNumber(7300))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18530) & cadena(NumberTable.GetNumber(7304)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7308) <> 0, StringTable.GetString(18253), NumberTable.GetNumber(7312) <> 0, "", "", "", NumberTable.GetNumber(7316))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18530) & cadena(NumberTable.GetNumber(7320)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7324) <> 0, StringTable.GetString(18329), NumberTable.GetNumber(7328) <> 0, "", "", "", NumberTable.GetNumber(7332))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18530) & cadena(NumberTable.GetNumber(7336)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7340) <> 0, StringTable.GetString(18401), NumberTable.GetNumber(7344) <> 0, "", "", "", NumberTable.GetNumber(7348))
        AppState.Database2.Update_BD_Local(StringTable.GetString(18055), StringTable.GetString(18530) & cadena(NumberTable.GetNumber(7352)) & StringTable.GetString(7196), "", NumberTable.GetNumber(7356) <> 0, StringTable.GetString(18503), NumberTable.GetNumber(7360) <> 0, "", "", "", NumberTable.GetNumber(7364))
    End Sub
    Public Sub GuardarPago(ByVal entrega As Double)
        Dim ImporteAbonar As Double = txtTotal.Text
        ' The row is built by appending fields, and _paymentId must already be set by the
        ' constructor.
        Dim Sql As String = "" : Sql = Sql & StringTable.GetString(11919) & _paymentId & StringTable.GetString(7196)
        Sql = Sql & StringTable.GetString(7199) & Date.Now.ToShortDateString & StringTable.GetString(7196)
        Sql = Sql & StringTable.GetString(11938) & entrega & StringTable.GetString(7196)
        ' The employee and payment-method Tags can be set by OnEmployeeClicked and by the
        ' gift-card or deposit selectors, so whatever they hold at this point is what gets stored.
        Sql = Sql & StringTable.GetString(7293) & lblNomEmpleado.Tag & StringTable.GetString(7196)
        Sql = Sql & StringTable.GetString(18551) & lblNomFPago.Tag & StringTable.GetString(7196)
        Sql = Sql & StringTable.GetString(11982) & _branchCode & StringTable.GetString(7196)
        ' Only one Tag value adds the mixed cash and card amounts. Both boxes must then hold
        ' numbers, since CDbl throws on empty text.
        If lblNomFPago.Tag = NumberTable.GetNumber(7368) Then
            Sql = Sql & StringTable.GetString(7974) & CDbl(txtMixtoEfectivo.Text) & StringTable.GetString(7196)
            Sql = Sql & StringTable.GetString(7942) & CDbl(txtMixtoTarjeta.Text) & StringTable.GetString(7196)
        End If
        AppState.Database2.Insert_BD_Local(StringTable.GetString(12001), Sql, AppState.USUARIO, AppState.NOMBREBD, "")
        ' The inner If gives 1 when the total exceeds the amount handed over and 0 otherwise; for
        ' example, a total of 50 with 30 handed over gives 1. The update on this payment runs only
        ' when that result equals the stored number.
        If If(Not (CDbl(txtTotal.Text) <= entrega), 1, 0) = NumberTable.GetNumber(7376) Then
            AppState.Database2.Update_BD_Local(StringTable.GetString(6713), StringTable.GetString(6740), AppState.USUARIO, AppState.NOMBREBD, StringTable.GetString(6761) & _paymentId, NumberTable.GetNumber(7380) <> 0, "", "", "", NumberTable.GetNumber(7384))
        End If
    End Sub

    Private Sub OnTotalTextChanged(sender As Object, e As EventArgs) Handles txtTotal.TextChanged
    End Sub

    Private Sub SaveImprimirOption(sender As Object, e As EventArgs) Handles chkImprimir.CheckedChanged
        ' Dato is one of two stored strings, chosen by the checkbox state.
        Dim Dato As String = IIf(chkImprimir.Checked = True, StringTable.GetString(16231), StringTable.GetString(18574))
        ' Both statements are keyed by the terminal's AppState.ConexTic and AppState.ConexRec
        ' values, and the first runs before the one that writes Dato.
        Dim Num As Integer = AppState.Database2.GrabacionBD(StringTable.GetString(18579) & AppState.ConexTic & AppState.ConexRec & StringTable.GetString(5165))
        AppState.Database2.GrabacionBD(StringTable.GetString(18733) & AppState.ConexTic & AppState.ConexRec & StringTable.GetString(18887) & Dato & StringTable.GetString(18894))
    End Sub

    Private Sub SaveCajetinOption(sender As Object, e As EventArgs) Handles chkCajetin.CheckedChanged
        ' Follows the same two-step pattern as SaveImprimirOption with its own statements, storing
        ' the state of chkCajetin under the same terminal key.
        Dim Dato As String = IIf(chkCajetin.Checked = True, StringTable.GetString(16231), StringTable.GetString(18574))
        Dim Num As Integer = AppState.Database2.GrabacionBD(StringTable.GetString(18899) & AppState.ConexTic & AppState.ConexRec & StringTable.GetString(5165))
        Dim Num2 As Integer = AppState.Database2.GrabacionBD(StringTable.GetString(19049) & AppState.ConexTic & AppState.ConexRec & StringTable.GetString(18887) & Dato & StringTable.GetString(18894))
    End Sub
End Class
