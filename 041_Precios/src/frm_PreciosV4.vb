' Reprices articles and fills a tax grid for a partial form class. Ejecutar_aumento reads the
' cost, price and margin boxes and scales each by a fixed divisor. It then queries the matching
' articles through _database and writes one update per row before closing the form. LoadTaxGrid
' rebuilds gridImpuestos from a base query and, depending on substrings of _selectedSupplier,
' merges two more queries into it by key, summing amounts. AcceptClick checks the license type
' first, then either opens the expired-license dialog and closes, or asks for confirmation and
' hands txtOrigen and txtNuevo to CambiaImpuestos.
Imports System.Data.OleDb
Imports Utilidades
Imports Avisos
Imports EmbeddedResources

Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form

    Public Sub Ejecutar_aumento()
        ' Esta función llama a una consulta que nos lista los artículos que cumplen las condiciones que especificamos en el formulario
        ' Para cada registro se calcula el precio incrementado o decrementado según el método de redondeo elegido
        ' Se realiza el update correspondiente de cada artículo pasándole el precio nuevo para que lo grabe

        Dim Cadena As String
        Dim precio As String
        Dim Coste As Double, PVP As Double, margen As Double
        ' Se pasan a euros los valores introducidos en el formulario por el usuario
        Dim coste_euros As Double, pvp_euros As Double, margen_euros As Double

        ' Precio here and below is the same variable as precio, since Visual Basic names are
        ' case-insensitive.
        Precio = ""

        ' An empty box counts as zero. Otherwise the text is converted to Double by late binding
        ' under the current culture, so non-numeric text raises an exception here, before any
        ' query runs.
        Coste = IIf(txtCoste.Text = "", "0", txtCoste.Text)
        ' Each input is divided by 166.386 and later used as a fraction of the stored value. For
        ' example, a price box of 10 gives about 0.0601, so a stored 20 becomes 20 + 20 × 0.0601 ≈
        ' 21.20.
        coste_euros = Coste / 166.386
        PVP = IIf(txtPrecio.Text = "", "0", txtPrecio.Text)
        pvp_euros = PVP / 166.386
        margen = IIf(txtMargen.Text = "", "0", txtMargen.Text)
        margen_euros = margen / 166.386

        Dim strSQLImp As String
        Dim fPrecioVta As Double
        Dim fPrecioVtaTarifa As Double
        Dim fPrecioVta3Decimal As Double
        Dim rsArticulo As DataTableReader

        ' _priceMode picks the name put in Precio. That name is spliced into the query and also
        ' passed to every update; it stays empty if neither case matches.
        Select Case _priceMode
            Case StringConstants.GetString(3501)
                Precio = StringConstants.GetString(4132)
            Case StringConstants.GetString(3518)
                Precio = StringConstants.GetString(4151)
        End Select

        ' The query text is built by plain concatenation around Precio, so its shape depends on
        ' _priceMode.
        strSQLImp = StringConstants.GetString(4170) & Precio & StringConstants.GetString(4199)

        'filtrar por proveedor si existe opcion de selección de proveedor
        If _priceMode = StringConstants.GetString(3501) Then
            ' The supplier filter applies only in the 3501 mode with optXProv checked, and
            ' lblProv.Tag is appended to the SQL as text.
            If optXProv.Checked = True Then
                strSQLImp = strSQLImp & StringConstants.GetString(4242) & lblProv.Tag
            End If
        End If

        rsArticulo = _database.ConsultaBD_DataTableReader(strSQLImp)
        ' Each returned article gets its new values computed and written before the next row is
        ' read.
        While rsArticulo.Read()
            ' With optSinRedondeo checked, full precision is written; otherwise every value is
            ' rounded to two decimals first.
            If optSinRedondeo.Checked Then

                ' Sin redondeo
                fPrecioVta = rsArticulo(StringConstants.GetString(4277)) + (rsArticulo(StringConstants.GetString(4277)) * pvp_euros)
                fPrecioVtaTarifa = rsArticulo(StringConstants.GetString(4290)) + (rsArticulo(StringConstants.GetString(4290)) * margen_euros)
                ' The Double is turned into text with the invariant culture, so its decimal
                ' separator is always a point.
                Cadena = StringConstants.GetString(4321) & fPrecioVta.ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                Cadena = Cadena & StringConstants.GetString(4339) & fPrecioVtaTarifa.ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                ' The third value, based on the 4372 field and the cost box, is added only in the
                ' 3501 mode.
                If _priceMode = StringConstants.GetString(3501) Then
                    fPrecioVta3Decimal = rsArticulo(StringConstants.GetString(4372)) + (rsArticulo(StringConstants.GetString(4372)) * coste_euros)
                    Cadena = Cadena & StringConstants.GetString(4383) & fPrecioVta3Decimal.ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                End If
            Else

                'Con redondeo
                fPrecioVta = rsArticulo(StringConstants.GetString(4277)) + (rsArticulo(StringConstants.GetString(4277)) * pvp_euros)
                fPrecioVtaTarifa = rsArticulo(StringConstants.GetString(4290)) + (rsArticulo(StringConstants.GetString(4290)) * margen_euros)
                ' Math.Round defaults to rounding midpoints to the even digit, so 0.125 becomes
                ' 0.12, not 0.13.
                Cadena = StringConstants.GetString(4321) & Math.Round(fPrecioVta, 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                Cadena = Cadena & StringConstants.GetString(4339) & Math.Round(fPrecioVtaTarifa, 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                If _priceMode = StringConstants.GetString(3501) Then
                    fPrecioVta3Decimal = rsArticulo(StringConstants.GetString(4372)) + (rsArticulo(StringConstants.GetString(4372)) * coste_euros)
                    Cadena = Cadena & StringConstants.GetString(4383) & Math.Round(fPrecioVta3Decimal, 2).ToString(System.Globalization.CultureInfo.InvariantCulture) & StringConstants.GetString(4336)
                End If

            End If
            ' One update per article, with a filter made of a constant prefix and the row's 4415
            ' field, so each call targets that article alone.
            _database.Update_BD_Local(Precio, Cadena, _storeName, _migration, StringConstants.GetString(4396) & rsArticulo(StringConstants.GetString(4415)), NumericConstants.ReadInt32(1076) <> 0, "", "", "", NumericConstants.ReadInt32(1080))
        End While

        ' The shared reference is cleared before closing, so it no longer points at this form.
        _activeInstance = Nothing

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills gridImpuestos with key and amount pairs, adding extra sources only for certain
    ''' _selectedSupplier values.
    ''' </summary>
    Private Sub LoadTaxGrid()
        ' Clearing first keeps repeated calls from stacking rows.
        gridImpuestos.Rows.Clear()
        Dim strSQL As String = StringConstants.GetString(4428)
        Dim rsImpuestos As DataTableReader = _database.ConsultaBD_DataTableReader(strSQL)
        While rsImpuestos.Read()
            gridImpuestos.Rows.Add(New Object() {rsImpuestos(StringConstants.GetString(4640)), rsImpuestos(StringConstants.GetString(4657))})
        End While

        Dim bEncontrado As Boolean
        Dim bExiste As Boolean

        ' Any one of these four substrings selects the first pair of extra queries.
        If _selectedSupplier.Contains(StringConstants.GetString(4668)) Or _selectedSupplier.Contains(StringConstants.GetString(4685)) Or _selectedSupplier.Contains(StringConstants.GetString(4706)) Or _selectedSupplier.Contains(StringConstants.GetString(4723)) Then
            strSQL = StringConstants.GetString(4730)
            rsImpuestos = _database.ConsultaBD_DataTableReader(strSQL)
            bEncontrado = False
            While rsImpuestos.Read()
                ' The flag is reset for every incoming row, so a match on an earlier row cannot
                ' hide a new key.
                bEncontrado = False
                ' The loop does not stop on a match, so every grid row with the same key receives
                ' the amount.
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(StringConstants.GetString(1128)).Value = rsImpuestos(StringConstants.GetString(4640)) Then
                        ' Adding is late-bound on the cell's Object value. If key A holds 5 and
                        ' the query returns A 3, the row shows 8.
                        fila.Cells(StringConstants.GetString(1137)).Value = fila.Cells(StringConstants.GetString(1137)).Value + rsImpuestos(StringConstants.GetString(4657))
                        bEncontrado = True
                    End If
                Next
                ' A key found in no grid row is appended as a new row with its own amount.
                If bEncontrado = False Then
                    gridImpuestos.Rows.Add(New Object() {rsImpuestos(StringConstants.GetString(4640)), rsImpuestos(StringConstants.GetString(4657))})
                End If
            End While

            ' The second extra query is merged with the same match-or-append rule.
            strSQL = StringConstants.GetString(4942)
            rsImpuestos = _database.ConsultaBD_DataTableReader(strSQL)
            While rsImpuestos.Read()
                bEncontrado = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(StringConstants.GetString(1128)).Value = rsImpuestos(StringConstants.GetString(4640)) Then
                        fila.Cells(StringConstants.GetString(1137)).Value = fila.Cells(StringConstants.GetString(1137)).Value + rsImpuestos(StringConstants.GetString(4657))
                        bEncontrado = True
                    End If
                Next
                If bEncontrado = False Then
                    gridImpuestos.Rows.Add(New Object() {rsImpuestos(StringConstants.GetString(4640)), rsImpuestos(StringConstants.GetString(4657))})
                End If
            End While
        ElseIf _selectedSupplier.Contains(StringConstants.GetString(2726)) Or _selectedSupplier.Contains(StringConstants.GetString(2791)) Then
            ' The other two substrings use a different pair of queries with an identical merge.
            strSQL = StringConstants.GetString(5146)
            rsImpuestos = _database.ConsultaBD_DataTableReader(strSQL)
            bExiste = False
            While rsImpuestos.Read()
                bExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(StringConstants.GetString(1128)).Value = rsImpuestos(StringConstants.GetString(4640)) Then
                        fila.Cells(StringConstants.GetString(1137)).Value = fila.Cells(StringConstants.GetString(1137)).Value + rsImpuestos(StringConstants.GetString(4657))
                        bExiste = True
                    End If
                Next
                If bExiste = False Then
                    gridImpuestos.Rows.Add(New Object() {rsImpuestos(StringConstants.GetString(4640)), rsImpuestos(StringConstants.GetString(4657))})
                End If
            End While

            strSQL = StringConstants.GetString(5410)
            rsImpuestos = _database.ConsultaBD_DataTableReader(strSQL)
            bExiste = False
            While rsImpuestos.Read()
                bExiste = False
                For Each fila As DataGridViewRow In gridImpuestos.Rows
                    If fila.Cells(StringConstants.GetString(1128)).Value = rsImpuestos(StringConstants.GetString(4640)) Then
                        fila.Cells(StringConstants.GetString(1137)).Value = fila.Cells(StringConstants.GetString(1137)).Value + rsImpuestos(StringConstants.GetString(4657))
                        bExiste = True
                    End If
                Next
                If bExiste = False Then
                    gridImpuestos.Rows.Add(New Object() {rsImpuestos(StringConstants.GetString(4640)), rsImpuestos(StringConstants.GetString(4657))})
                End If
            End While
        Else
            ' With no matching substring, the grid keeps only the base rows and just the amount
            ' column's header is renamed.
            gridImpuestos.Columns(StringConstants.GetString(1137)).HeaderText = StringConstants.GetString(5610)
        End If
    End Sub

    ''' <summary>
    ''' The license check runs before any input is read.
    ''' </summary>
    Private Sub AcceptClick(sender As Object, e As EventArgs) Handles Button3.Click
        Dim utl As New Utilidades1(_database, _licenseKey, _defaultLanguage, _selectedSupplier, Application.StartupPath)

        'si la licencia es una demo caducada abrir ventana licencia demo caducada
        If utl.ObtenerTipoLic() = 0 Then
            ' A license type of 0 opens the expired-license dialog modally.
            Dim alerta As New frmModCaducado(_dbConnection, _licenseKey, _defaultLanguage, _resizer, _expirationInfo)
            Dim result As DialogResult = alerta.ShowDialog()
            ' The form closes whatever the dialog returns.
            _activeInstance = Nothing
            Me.Close()
        Else
            'si la licencia no es demo caducada
            If txtNuevo.Text.Length > 0 Then
                ' The change runs only after the user confirms with Yes.
                Dim result = MsgBox(StringConstants.GetString(5645), MsgBoxStyle.YesNo, StringConstants.GetString(5945))
                If result = MsgBoxResult.Yes Then
                    frProgreso.Visible = True
                    frCambio.Visible = True
                    Call CambiaImpuestos(txtOrigen.Text, txtNuevo.Text)
                Else
                    ' On No, frCambio is still shown but CambiaImpuestos is not called.
                    frCambio.Visible = True
                End If
            Else
                ' With no new value, an information message appears and focus returns to txtNuevo.
                Dim result = MsgBox(StringConstants.GetString(5982), MsgBoxStyle.Information, DefaultTitles.DefaultTitle)
                txtNuevo.Focus()
            End If
        End If
    End Sub
End Class
