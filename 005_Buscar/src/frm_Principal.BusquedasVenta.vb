' Builds the sale searches for products, services, packs and spa treatments. Each takes the base
' SELECT from Sentencias_Select, appends one " And ..." clause per filled filter, orders by
' FECHAHORA descending and passes the query to LLenarDGV. Text values have single quotes doubled,
' and numbers are written with a dot decimal separator. When every filter is empty, the name box
' gets focus and the base query runs with no extra clauses and no ordering. Combo boxes count as
' empty at index 0, their blank first item.
Imports Utilidades.Sistema

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Sub BuildProductSearch()
        Dim Select_ As String = Sentencias_Select(Consultas.ProductosVentasMovil)
        Dim Where As String = ""

        ' With And rather than AndAlso, every check is evaluated. The condition holds only when
        ' all four boxes are empty and all four combos sit on index 0.
        If txtNomProd.Text.Length = 0 And txtcodProd.Text.Length = 0 And txtPrecioProd.Text.Length = 0 And txtCodBarrasProd.Text.Length = 0 And txtSecProd.SelectedIndex = 0 And txtProvProd.SelectedIndex = 0 And txtTipoImpuestoProd.SelectedIndex = 0 And cbMarca.SelectedIndex = 0 Then
            txtNomProd.Focus()
        Else
            ' The "Código Barras" placeholder text is treated as an empty name.
            If txtNomProd.Text = "Código Barras" Then txtNomProd.Text = ""

            If txtNomProd.Text <> "" Then
                Where &= " And ART_NOMBRE LIKE '%" & txtNomProd.Text.Replace("'", "''") & "%'"
            End If

            ' IsNumeric accepts the current culture's format, so the text is rewritten with a dot.
            ' With a comma culture, "1.234,5" becomes "1234,5" and then "1234.5". Otherwise,
            ' "1,234.5" becomes "1234.5".
            If txtPrecioProd.Text <> "" AndAlso IsNumeric(txtPrecioProd.Text) Then
                'change decimal separator prices
                Dim DecimalSeparator As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim prices As String = txtPrecioProd.Text
                If DecimalSeparator = "," Then
                    prices = prices.Replace(".", "")
                    prices = prices.Replace(",", ".")
                Else
                    prices = prices.Replace(",", "")
                End If

                Where &= " And PRE_PRECIO = " & prices
            End If

            If txtCodBarrasProd.Text <> "" Then
                ' The same escaped code fills slots 1, 3 and 5. The result is one parenthesised OR
                ' group, so a match on either barcode column or on the synonyms satisfies it
                ' without loosening the other And clauses.
                Dim Words() As String = {" AND (PED_CODIGOBARRA = '", "", "' OR  ART_CODIGOBARRA = '", "", "' OR ART_SINONIMOS LIKE '%", "", "%')", "", ""}
                Words(1) = txtCodBarrasProd.Text.Replace("'", "''")
                Words(3) = txtCodBarrasProd.Text.Replace("'", "''")
                Words(5) = txtCodBarrasProd.Text.Replace("'", "''")
                Where &= String.Concat(Words)
            End If

            If txtcodProd.Text <> "" Then
                Where &= " And ART_CODART = '" & txtcodProd.Text.Replace("'", "''") & "'"
            End If

            ' SelectedValue is appended unquoted, so these filters expect a numeric value.
            If txtSecProd.SelectedIndex > 0 Then
                Where &= " And SEC_ID = " & txtSecProd.SelectedValue
            End If

            If txtProvProd.SelectedIndex > 0 Then
                Where &= " And ART_PRODUCTO = " & txtProvProd.SelectedValue
            End If

            ' The tax rate gets the same separator rewrite as the price, e.g. "21,5" becomes
            ' "21.5" under a comma culture.
            If txtTipoImpuestoProd.SelectedIndex > 0 Then
                Dim DecimalSeparator As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
                Dim Tax As String = CStr(txtTipoImpuestoProd.SelectedValue)
                If DecimalSeparator = "," Then
                    Tax = Tax.Replace(".", "")
                    Tax = Tax.Replace(",", ".")
                Else
                    Tax = Tax.Replace(",", "")
                End If

                Where &= " And TAX_TASAIVA = " & Tax
            End If

            If cbMarca.SelectedIndex > 0 Then
                Where &= " And CAM_CODART = " & cbMarca.SelectedValue
            End If

            ' ORDER BY is added only on the filtered path.
            Select_ &= Where & " ORDER BY FECHAHORA DESC"
        End If

        LLenarDGV(Select_, "")
    End Sub

    Private Sub BuildServiceSearch()
        Dim Select_ As String = Sentencias_Select(Consultas.ServiciosVentas)
        Dim Where As String = ""
        If txtNomServ.Text.Length = 0 And txtCodServ.Text.Length = 0 And txtPrecioServ.Text.Length = 0 And txtSecServ.SelectedIndex = 0 Then
            txtNomServ.Focus()
        Else
            If txtNomServ.Text = "Código Barras" Then txtNomServ.Text = ""

            If txtNomServ.Text <> "" Then
                Where &= " And SER_NOMBRE LIKE '%" & txtNomServ.Text.Replace("'", "''") & "%'"
            End If

            ' Here CDec parses in the current culture and InvariantCulture writes the dot, e.g.
            ' "12,5" under a comma culture gives "12.5".
            If txtPrecioServ.Text <> "" AndAlso IsNumeric(txtPrecioServ.Text) Then
                Where &= " And OFE_PRECIOVENTA = " & CDec(txtPrecioServ.Text).ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            If txtCodServ.Text <> "" Then
                Where &= " And OFE_CODIGO = '" & txtCodServ.Text.Replace("'", "''") & "'"
            End If

            If txtSecServ.SelectedIndex > 0 Then
                Where &= " And SEC_ID = " & txtSecServ.SelectedValue
            End If

            Select_ &= Where & " ORDER BY FECHAHORA DESC"
        End If

        LLenarDGV(Select_, "")
    End Sub

    Private Sub BuildPackSearch()
        Dim Select_ As String = Sentencias_Select(Consultas.PackDeServcios)
        Dim Where As String = ""
        ' Packs filter on name, price, code and section, and match the pack's own name
        ' (OFE_NOMBRE) rather than SER_NOMBRE.
        If txtNomPackS.Text.Length = 0 And txtCodigoPackS.Text.Length = 0 And txtPrecioPackS.Text.Length = 0 And cbSeccionPackS.SelectedIndex = 0 Then
            txtNomPackS.Focus()
        Else
            If txtNomPackS.Text = "Código Barras" Then txtNomPackS.Text = ""

            If txtNomPackS.Text <> "" Then
                Where &= " And OFE_NOMBRE LIKE '%" & txtNomPackS.Text.Replace("'", "''") & "%'"
            End If

            If txtPrecioPackS.Text <> "" AndAlso IsNumeric(txtPrecioPackS.Text) Then
                Where &= " And OFE_PRECIOVENTA = " & CDec(txtPrecioPackS.Text).ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            If txtCodigoPackS.Text <> "" Then
                Where &= " And OFE_CODIGO = '" & txtCodigoPackS.Text.Replace("'", "''") & "'"
            End If

            If cbSeccionPackS.SelectedIndex > 0 Then
                Where &= " And SEC_ID = " & cbSeccionPackS.SelectedValue
            End If

            Select_ &= Where & " ORDER BY FECHAHORA DESC"
        End If

        LLenarDGV(Select_, "")
    End Sub

    Private Sub BuildSpaSearch()
        Dim Select_ As String = Sentencias_Select(Consultas.Serv_Spa)
        Dim Where As String = ""
        ' Spa searches follow the pack pattern against the spa base query.
        If txtNomSPA.Text.Length = 0 And txtCodSpa.Text.Length = 0 And txtPrecioSPA.Text.Length = 0 And cbSeccionSPA.SelectedIndex = 0 Then
            txtNomSPA.Focus()
        Else
            If txtNomSPA.Text = "Código Barras" Then txtNomSPA.Text = ""

            If txtNomSPA.Text <> "" Then
                Where &= " And OFE_NOMBRE LIKE '%" & txtNomSPA.Text.Replace("'", "''") & "%'"
            End If

            If txtPrecioSPA.Text <> "" AndAlso IsNumeric(txtPrecioSPA.Text) Then
                Where &= " And OFE_PRECIOVENTA = " & CDec(txtPrecioSPA.Text).ToString(Globalization.CultureInfo.InvariantCulture)
            End If

            If txtCodSpa.Text <> "" Then
                Where &= " And OFE_CODIGO = '" & txtCodSpa.Text.Replace("'", "''") & "'"
            End If

            If cbSeccionSPA.SelectedIndex > 0 Then
                Where &= " And SEC_ID = " & cbSeccionSPA.SelectedValue
            End If

            Select_ &= Where & " ORDER BY FECHAHORA DESC"
        End If

        LLenarDGV(Select_, "")
    End Sub
End Class
