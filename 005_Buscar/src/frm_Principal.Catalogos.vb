' Builds SQL SELECT text for catalog searches over database views from the form's text boxes, and
' passes each query to BuscarResultados with a column name or an empty string. Every search starts
' from an unfiltered "WHERE 1=1" query. If its boxes are empty, it moves focus to the first box
' and still runs that unfiltered query. Filled boxes become LIKE conditions using an accent- and
' case-insensitive collation, with single quotes doubled by EscaparSql. The literal text
' "AutoIncremento" in the main box is cleared to empty before the query is built.
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "Métodos"

    ''' <summary>
    ''' Doubling single quotes keeps the typed text inside the SQL string literal, so O'Brien
    ''' becomes O''Brien. The characters % and _ are left alone, so the user can still use them as
    ''' LIKE wildcards.
    ''' </summary>
    Private Function EscaparSql(ByVal texto As String) As String
        Return texto.Replace("'", "''")
    End Function

    Private Sub SearchProvider()
        ' WHERE 1=1 keeps the query valid with no filter; the filled fields are grouped in one
        ' bracket and joined with OR.
        Dim sqlCmd As String = "SELECT * FROM v_xa_proveedores WHERE 1=1"

        ' Uses And rather than AndAlso, so all five lengths are read, which has no side effects
        ' here.
        If txtNomProv.Text.Length = 0 And txtCodProv.Text.Length = 0 And txtTlfProv.Text.Length = 0 And txtNIFProv.Text.Length = 0 And txtContactoProv.Text.Length = 0 Then
            txtNomProv.Focus()
        Else
            ' Clearing the box skips its condition. If "AutoIncremento" was the only filled box,
            ' the bracket stays "AND (1=0)" and the query returns no rows.
            If txtNomProv.Text = "AutoIncremento" Then txtNomProv.Text = ""
            ' The 1=0 seed lets every filled box be appended as " OR (...)" without tracking which
            ' condition comes first. For example, a name of "ana" plus a NIF of "B1" matches rows
            ' satisfying either one.
            sqlCmd &= " AND (1=0"
            If txtNomProv.Text <> "" Then sqlCmd &= " OR (nombre_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomProv.Text) & "%') "
            If txtContactoProv.Text <> "" Then sqlCmd &= " OR (contacto_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtContactoProv.Text) & "%' OR contacto_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtContactoProv.Text) & "%') "
            ' A phone fragment matches if it appears in either tel1_proveedor or tel2_proveedor.
            If txtTlfProv.Text <> "" Then sqlCmd &= " OR (tel1_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtTlfProv.Text) & "%' OR tel2_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtTlfProv.Text) & "%') "
            ' There are no % around the code, so it must match the whole of reg_prov, ignoring
            ' case and accents, unless the user types wildcards.
            If txtCodProv.Text <> "" Then sqlCmd &= " OR (reg_prov COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '" & EscaparSql(txtCodProv.Text) & "') "
            If txtNIFProv.Text <> "" Then sqlCmd &= " OR (nif_proveedor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNIFProv.Text) & "%') "
            sqlCmd &= ")"
        End If

        ' Runs whether or not a filter was added, and passes "reg_prov" as the second argument.
        BuscarResultados(sqlCmd, "reg_prov")
    End Sub

    Private Sub SearchBrand()
        Dim sqlCmd As String = "SELECT * FROM v_xa_marcas WHERE 1=1"

        If txtNomMarca.Text.Length = 0 And txtCodMarca.Text.Length = 0 Then
            txtNomMarca.Focus()
        Else
            If txtNomMarca.Text = "AutoIncremento" Then txtNomMarca.Text = ""
            sqlCmd &= " AND (1=0"

            If txtNomMarca.Text <> "" Then sqlCmd &= " OR (nombre_marca COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomMarca.Text) & "%') "
            ' This is a whole-value match, like the provider code, while the name is a substring
            ' match.
            If txtCodMarca.Text <> "" Then sqlCmd &= " OR (reg_marca COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '" & EscaparSql(txtCodMarca.Text) & "') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "reg_marca")
    End Sub

    Private Sub SearchSize()
        Dim sqlCmd As String = "SELECT * FROM v_xa_tallas WHERE 1=1"

        If txtNombreTalla.Text.Length = 0 And txtDescCortaTalla.Text.Length = 0 Then
            txtNombreTalla.Focus()
        Else
            If txtNombreTalla.Text = "AutoIncremento" Then txtNombreTalla.Text = ""
            sqlCmd &= " AND (1=0"
            If txtNombreTalla.Text <> "" Then sqlCmd &= " OR (nombre_talla COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNombreTalla.Text) & "%') "
            ' The short description has no % around it, so it must equal desc_corta_talla as a
            ' whole, ignoring case and accents.
            If txtDescCortaTalla.Text <> "" Then sqlCmd &= " OR (desc_corta_talla COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '" & EscaparSql(txtDescCortaTalla.Text) & "') "
            sqlCmd &= ")"
        End If

        ' Passes an empty string where the provider and brand searches pass a column name.
        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchColors()
        Dim sqlCmd As String = "SELECT * FROM v_xa_filtro_color_textil WHERE 1=1"

        If txtColoresTextil.Text.Length = 0 Then
            txtColoresTextil.Focus()
        Else
            If txtColoresTextil.Text = "AutoIncremento" Then txtColoresTextil.Text = ""
            ' Single-box searches seed with 1=1 and AND instead. If "AutoIncremento" is cleared,
            ' the bracket becomes "(1=1)" and every row returns, unlike the 1=0 searches, which
            ' return none.
            sqlCmd &= " AND (1=1"
            If txtColoresTextil.Text <> "" Then sqlCmd &= " AND (nombre_color COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtColoresTextil.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchSection()
        Dim sqlCmd As String = "SELECT * FROM v_xa_filtro_seccion WHERE 1=1"

        If txtNomSeccion.Text.Length = 0 Then
            txtNomSeccion.Focus()
        Else
            If txtNomSeccion.Text = "AutoIncremento" Then txtNomSeccion.Text = ""
            sqlCmd &= " AND (1=1"
            If txtNomSeccion.Text <> "" Then sqlCmd &= " AND (nombre_seccion COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomSeccion.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchSeason()
        Dim sqlCmd As String = "SELECT * FROM v_xa_temporadas WHERE 1=1"

        If txtNomTemporada.Text.Length = 0 Then
            txtNomTemporada.Focus()
        Else
            If txtNomTemporada.Text = "AutoIncremento" Then txtNomTemporada.Text = ""
            sqlCmd &= " AND (1=1"
            If txtNomTemporada.Text <> "" Then sqlCmd &= " AND (nombre_temporada COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomTemporada.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchAuthor()
        ' DISTINCT over name, surname and reg_autor lists an author once even when the view holds
        ' one row per title.
        Dim sqlCmd As String = "SELECT DISTINCT nombre_autor, apellido_autor, reg_autor FROM v_xa_titulos_autores WHERE 1=1"

        ' Only the first-name box decides whether to filter. A surname typed alone is ignored, and
        ' the unfiltered author list is returned.
        If txtNomAutor.Text.Length = 0 Then
            txtNomAutor.Focus()
        Else
            If txtNomAutor.Text = "AutoIncremento" Then txtNomAutor.Text = ""
            sqlCmd &= " AND (1=0"
            If txtNomAutor.Text <> "" Then sqlCmd &= " OR (nombre_autor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomAutor.Text) & "%') "
            ' This line is reached only when the name box was non-empty. Name "ana" with surname
            ' "ruiz" returns authors matching either one.
            If txtApeAutor.Text <> "" Then sqlCmd &= " OR (apellido_autor COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtApeAutor.Text) & "%') "
            sqlCmd &= ")"
        End If

        ' The key passed on is reg_autor, one of the three columns selected above.
        BuscarResultados(sqlCmd, "reg_autor")
    End Sub

    Private Sub SearchPublisher()
        Dim sqlCmd As String = "SELECT * FROM v_xa_filtro_editorial WHERE 1=1"

        If txtNomEditorial.Text.Length = 0 Then
            txtNomEditorial.Focus()
        Else
            If txtNomEditorial.Text = "AutoIncremento" Then txtNomEditorial.Text = ""
            sqlCmd &= " AND (1=1"
            If txtNomEditorial.Text <> "" Then sqlCmd &= " AND (nombre_editorial COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomEditorial.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchGenre()
        Dim sqlCmd As String = "SELECT * FROM v_xa_generos WHERE 1=1"

        If txtNomGenero.Text.Length = 0 Then
            txtNomGenero.Focus()
        Else
            If txtNomGenero.Text = "AutoIncremento" Then txtNomGenero.Text = ""
            sqlCmd &= " AND (1=1"
            If txtNomGenero.Text <> "" Then sqlCmd &= " AND (nombre_genero COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomGenero.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchLanguage()
        Dim sqlCmd As String = "SELECT * FROM v_xa_lenguas WHERE 1=1"

        If txtNomLengua.Text.Length = 0 Then
            txtNomLengua.Focus()
        Else
            If txtNomLengua.Text = "AutoIncremento" Then txtNomLengua.Text = ""
            sqlCmd &= " AND (1=1"
            If txtNomLengua.Text <> "" Then sqlCmd &= " AND (nombre_lengua COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomLengua.Text) & "%') "
            sqlCmd &= ")"
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchRace()
        Dim sqlCmd As String = "SELECT * FROM v_xa_razas WHERE 1=1"

        If txtNomRaza.Text.Length = 0 Then
            txtNomRaza.Focus()
        Else
            If txtNomRaza.Text = "AutoIncremento" Then txtNomRaza.Text = ""
            ' There is no bracket seed here, so a cleared "AutoIncremento" adds no condition and
            ' every race is returned.
            If txtNomRaza.Text <> "" Then sqlCmd &= " AND (nombre_raza COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomRaza.Text) & "%') "
        End If

        BuscarResultados(sqlCmd, "")
    End Sub

    Private Sub SearchPaymentMethod()
        Dim sqlCmd As String = "SELECT * FROM v_xa_formas_pago WHERE 1=1"

        If txtNomFormaPago.Text.Length = 0 Then
            txtNomFormaPago.Focus()
        Else
            If txtNomFormaPago.Text = "AutoIncremento" Then txtNomFormaPago.Text = ""
            ' The payment-method view is filtered on its forma_pago column. As with races, a
            ' cleared box leaves the query unfiltered.
            If txtNomFormaPago.Text <> "" Then sqlCmd &= " AND (forma_pago COLLATE SQL_Latin1_General_CP1_CI_AI LIKE '%" & EscaparSql(txtNomFormaPago.Text) & "%') "
        End If

        ' An empty second argument, as in the other single-box searches.
        BuscarResultados(sqlCmd, "")
    End Sub

#End Region

End Class
