' Turns the product filter panel into one SQL query and shows its rows in the grid. There are two
' builders: the full one joins stock and also filters on ISBN and brand, while the basic one reads
' only productos. Each builder does nothing while its watched filters are all empty. Otherwise
' each one appends an AND clause for every filled filter after 1=1, so the filters narrow the
' result together. A combo at index 0 holds the empty first row that CargarCombo inserts, and
' means no filter.
Imports Utilidades.My.Resources

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LEFT JOIN keeps products that have no stock row, and their EXIST, COMPROM and PROVEE come
    ''' back as NULL.
    ''' </summary>
    Private Sub BuildFullProductSearch()

        Dim str_sqlConsult As String = <a>SELECT productos.*, stock.EXIST , stock.COMPROM , stock.PROVEE FROM productos LEFT JOIN stock ON productos.COD_PROD = stock.COD_PROD WHERE </a>.Value

        ' Unlike the catalogue searches, an empty panel runs no query at all, and the grid keeps
        ' what it showed before.
        If txtNomProd.Text.Length = 0 And
           txtcodProd.Text.Length = 0 And
           txtPrecioProd.Text.Length = 0 And
           txtCodBarrasProd.Text.Length = 0 And
            txtSecProd.SelectedIndex = 0 And
              txtProvProd.SelectedIndex = 0 And
        txtIsbn.Text.Length = 0 And
        txtTipoImpuestoProd.SelectedIndex = 0 And
        cbMarca.SelectedIndex = 0 Then

            Me.txtNomProd.Focus()
            Exit Sub

        Else

            Dim aux_busq As String = ""

            ' The placeholder is cleared only after the emptiness check, so a name box holding
            ' only p_inputName still runs a query, and with nothing else set it returns every
            ' product.
            If Me.txtNomProd.Text = My.Resources.p_inputName Then

                Me.txtNomProd.Text = ""

            End If

            If Me.txtNomProd.Text <> "" Then

                aux_busq = aux_busq & " AND productos.NOM_PROD LIKE '%" & Me.txtNomProd.Text.Replace("'", "''") & "%'"
            End If


            ' The price is matched as text with LIKE, so 12 also finds 112.5 or 12.99.
            If Me.txtPrecioProd.Text <> "" Then

                Dim separadorDecimal As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator ' Obtenemos el separador decimal de NumberFormat

                Dim bx As String = Me.txtPrecioProd.Text

                ' The price is turned into the dot-decimal form the SQL text uses. With a comma
                ' culture, 1.234,5 loses its dot and becomes 1234.5; otherwise 1,234.5 loses its
                ' comma and also becomes 1234.5.
                If separadorDecimal = "," Then
                    bx = bx.Replace(".", "")
                    bx = bx.Replace(",", ".")
                Else
                    bx = bx.Replace(",", "")
                End If

                aux_busq = aux_busq & " AND productos.PRECIO LIKE '%" & bx.Replace("'", "''") & "%'"
            End If


            If Me.txtCodBarrasProd.Text <> "" Then

                aux_busq = aux_busq & " AND (productos.COD_BARRAS  LIKE '%" & Me.txtCodBarrasProd.Text.Replace("'", "''") & "%' OR " & " productos.COD_BARRAS  LIKE '%" & Me.txtCodBarrasProd.Text.Replace("'", "''") & "%' OR " & " productos.COD_BARRAS  LIKE '%" & Me.txtCodBarrasProd.Text.Replace("'", "''") & "%')"

            End If

            ' The product code must match exactly, with no wildcards.
            If Me.txtcodProd.Text <> "" Then
                aux_busq = aux_busq & " AND productos.COD_PROD = '" & Me.txtcodProd.Text.Replace("'", "''") & "'"
            End If

            ' SelectedValue is the combo's first column, the Codigo, and it is written without
            ' quotes as a number.
            If txtSecProd.SelectedIndex > 0 Then
                aux_busq = aux_busq & " AND productos.COD_SECCION = " & Me.txtSecProd.SelectedValue
            End If

            If txtProvProd.SelectedIndex > 0 Then
                aux_busq = aux_busq & " AND productos.COD_PROV = " & Me.txtProvProd.SelectedValue
            End If

            ' tipo_programa is set in the constructor from obtenerNombreBD; ISBN is filtered only
            ' when that name contains libreria.
            If tipo_programa.Contains("libreria") Then
                If Me.txtIsbn.Text <> "" Then
                    aux_busq = aux_busq & " AND productos.ISBN = '" & Me.txtIsbn.Text.Replace("'", "''") & "'"
                End If
            End If

            ' The tax type goes through the same separator rewrite as the price and is compared
            ' with = against PORC_IVA.
            If Me.txtTipoImpuestoProd.SelectedIndex > 0 Then

                Dim separadorDecimal As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator ' Obtenemos el separador decimal de NumberFormat

                Dim bx As String = Me.txtTipoImpuestoProd.SelectedValue

                If separadorDecimal = "," Then
                    bx = bx.Replace(".", "")
                    bx = bx.Replace(",", ".")
                Else
                    bx = bx.Replace(",", "")
                End If

                aux_busq = aux_busq & " AND productos.PORC_IVA = " & bx
            End If

            If Me.cbMarca.SelectedIndex > 0 Then
                aux_busq = aux_busq & " AND productos.MARCA = '" & Me.cbMarca.SelectedValue & "'"
            End If

            ' The whole filter set is wrapped in one bracket after the WHERE written above, e.g.
            ' WHERE (1=1 AND productos.COD_PROD = '7').
            str_sqlConsult = str_sqlConsult & "(1=1" & aux_busq & ")" 'tuve q agregar el parentesi que cierra asi


        End If

        ' llenar_dgv_traido_red passes the query on to LLenarDGV, which binds the returned table
        ' to grid_resultado.
        llenar_dgv_traido_red(str_sqlConsult, My.Resources.estado_buscando)

    End Sub


    ''' <summary>
    ''' Here column names are unqualified, since only productos is read.
    ''' </summary>
    Private Sub BuildBasicProductSearch()

        Dim str_sqlConsult As String = <a>SELECT * FROM productos WHERE </a>.Value

        ' This check leaves out tax type, so choosing only a tax type with everything else empty
        ' runs no search.
        If txtNomProd.Text.Length = 0 And
           txtcodProd.Text.Length = 0 And
           txtPrecioProd.Text.Length = 0 And
           txtCodBarrasProd.Text.Length = 0 And
            txtSecProd.SelectedIndex = 0 And
              txtProvProd.SelectedIndex = 0 Then

            Me.txtNomProd.Focus()
            Exit Sub

        Else

            Dim aux_busq As String = ""

            If Me.txtNomProd.Text = My.Resources.p_inputName Then

                Me.txtNomProd.Text = ""

            End If

            If Me.txtNomProd.Text <> "" Then

                aux_busq = aux_busq & " AND NOM_PROD LIKE '%" & Me.txtNomProd.Text.Replace("'", "''") & "%'"
            End If


            If Me.txtPrecioProd.Text <> "" Then

                Dim separadorDecimal As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator ' Obtenemos el separador decimal de NumberFormat

                Dim bx As String = Me.txtPrecioProd.Text

                If separadorDecimal = "," Then
                    bx = bx.Replace(".", "")
                    bx = bx.Replace(",", ".")
                Else
                    bx = bx.Replace(",", "")
                End If

                aux_busq = aux_busq & " AND PRECIO LIKE '%" & bx.Replace("'", "''") & "%'"
            End If


            If Me.txtCodBarrasProd.Text <> "" Then

                aux_busq = aux_busq & " AND (COD_BARRAS  LIKE '%" & Me.txtCodBarrasProd.Text.Replace("'", "''") & "%' OR " & " COD_BARRAS  LIKE '%" & Me.txtCodBarrasProd.Text.Replace("'", "''") & "%')"

            End If

            If Me.txtcodProd.Text <> "" Then
                aux_busq = aux_busq & " AND COD_PROD = '" & Me.txtcodProd.Text.Replace("'", "''") & "'"
            End If

            If txtSecProd.SelectedIndex > 0 Then
                aux_busq = aux_busq & " AND COD_SECCION = " & Me.txtSecProd.SelectedValue
            End If

            If txtProvProd.SelectedIndex > 0 Then
                aux_busq = aux_busq & " AND COD_PROV = " & Me.txtProvProd.SelectedValue
            End If

            If Me.txtTipoImpuestoProd.SelectedIndex > 0 Then

                Dim separadorDecimal As String = Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator ' Obtenemos el separador decimal de NumberFormat

                Dim bx As String = Me.txtTipoImpuestoProd.SelectedValue

                If separadorDecimal = "," Then
                    bx = bx.Replace(".", "")
                    bx = bx.Replace(",", ".")
                Else
                    bx = bx.Replace(",", "")
                End If

                aux_busq = aux_busq & " AND PORC_IVA = " & bx
            End If

            ' No bracket is needed here: every added clause is ANDed directly after 1=1.
            str_sqlConsult = str_sqlConsult & "1=1" & aux_busq & ""

        End If

        llenar_dgv_traido_red(str_sqlConsult, My.Resources.estado_buscando)

    End Sub

End Class
