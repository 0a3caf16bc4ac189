' Assembles search texts for the supplier and product tabs and hands each one to
' NotificarDesarrollador. Both methods start from a fixed text from StringLookup. They append one
' fragment per filled field, placing the field's value between looked-up text pieces, and finish
' with the same closing text, 1599. The product search also rewrites decimal values according to
' the current thread culture, and it chooses fragments by what tipo_programa contains. Each method
' returns early, with focus on its name field, when its emptiness test passes.
Imports System.Threading
Imports Utilidades.Cifrado
Imports Buscar.Support

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cargaridentificacionregional runs before anything else, even on the early-exit path.
    ''' Fragments are appended in a fixed order: name, contact, phone, code, tax id.
    ''' </summary>
    Private Sub SearchProviderForm()
        Cargaridentificacionregional()

        Dim Consulta As String = StringLookup.GetString(2123)

        If txtNomProv.Text.Length = 0 And txtCodProv.Text.Length = 0 And txtTlfProv.Text.Length = 0 And txtNIFProv.Text.Length = 0 And txtContactoProv.Text.Length = 0 Then
            txtNomProv.Focus()
            Exit Sub

        End If

        ' A name equal to text 1210 is treated as empty. This runs after the emptiness test, so a
        ' name holding only that text still passes the test.
        If txtNomProv.Text = StringLookup.GetString(1210) Then
            txtNomProv.Text = ""
        End If

        If txtNomProv.Text <> "" Then
            Consulta = Consulta & StringLookup.GetString(1213) & txtNomProv.Text & StringLookup.GetString(1250)
        End If
        If txtContactoProv.Text <> "" Then
            Consulta = Consulta & StringLookup.GetString(2377) & txtContactoProv.Text & StringLookup.GetString(1250)
        End If
        If txtTlfProv.Text <> "" Then
            Consulta = Consulta & StringLookup.GetString(2418) & txtTlfProv.Text & StringLookup.GetString(1250)
        End If
        If txtCodProv.Text <> "" Then
            ' The code field closes with text 1470, while the other supplier fields close with
            ' 1250.
            Consulta = Consulta & StringLookup.GetString(1419) & txtCodProv.Text & StringLookup.GetString(1470)
        End If
        If txtNIFProv.Text <> "" Then
            Consulta = Consulta & StringLookup.GetString(1473) & txtNIFProv.Text & StringLookup.GetString(1250)
        End If
        ' The closing text is appended exactly once, whether or not any field was added.
        Consulta = Consulta & StringLookup.GetString(1599)

        NotificarDesarrollador(Consulta, StringLookup.GetString(2459))

    End Sub

    Private Sub SearchProductForm()
        Dim Consulta As String = StringLookup.GetString(2482)
        Dim ConsultaAtributos As String = ""
        ' For the four combos, index 0 counts as "no choice" here. The filters below require an
        ' index above 0, so the first entry in each list never adds a filter.
        If txtNomProd.Text.Length = 0 And txtcodProd.Text.Length = 0 And txtPrecioProd.Text.Length = 0 And txtCodBarrasProd.Text.Length = 0 And txtSecProd.SelectedIndex = 0 And txtProvProd.SelectedIndex = 0 And txtIsbn.Text.Length = 0 And txtTipoImpuestoProd.SelectedIndex = 0 And cbMarca.SelectedIndex = 0 Then
            txtNomProd.Focus()
            Exit Sub

        End If

        If txtNomProd.Text = StringLookup.GetString(1210) Then
            txtNomProd.Text = ""
        End If

        If txtNomProd.Text <> "" Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(2722) & txtNomProd.Text & StringLookup.GetString(1250)
        If txtPrecioProd.Text <> "" Then
            ' The current thread culture's decimal separator picks the branch. When it equals text
            ' 2761, every 2764 is dropped first and then each 2761 becomes 2764. Dropping first
            ' keeps the converted separators from being removed as well. Otherwise each 2761 is
            ' dropped and nothing else changes. The result follows 2767 with no closing text.
            Dim separador As String = Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim precio As String = txtPrecioProd.Text
            If separador = StringLookup.GetString(2761) Then
                precio = precio.Replace(StringLookup.GetString(2764), "")
                precio = precio.Replace(StringLookup.GetString(2761), StringLookup.GetString(2764))
            Else
                precio = precio.Replace(StringLookup.GetString(2761), "")
            End If
            ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(2767) & precio
        End If
        If txtCodBarrasProd.Text <> "" Then

            ' When tipo_programa contains any of the texts 864, 885, 904 or 845, the barcode is
            ' inserted four times between five fragments. Otherwise it is inserted three times,
            ' starting with 3780 instead of 2796 and without 3670.
            If tipo_programa.Contains(StringLookup.GetString(864)) Or tipo_programa.Contains(StringLookup.GetString(885)) Or tipo_programa.Contains(StringLookup.GetString(904)) Or tipo_programa.Contains(StringLookup.GetString(845)) Then
                ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(2796) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3558) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3605) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3670) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3739)
            Else
                ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(3780) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3558) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3605) & txtCodBarrasProd.Text _
                    & StringLookup.GetString(3739)
            End If
        End If

        If txtcodProd.Text <> "" Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(1419) & txtcodProd.Text & StringLookup.GetString(1470)
        ' SelectedValue is appended directly after the fragment, and only when an entry beyond the
        ' first is chosen.
        If txtSecProd.SelectedIndex > 0 Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(4382) & txtSecProd.SelectedValue
        If txtProvProd.SelectedIndex > 0 Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(4413) & txtProvProd.SelectedValue

        ' The selected tax value goes through the same separator rewrite as the price.
        If txtTipoImpuestoProd.SelectedIndex > 0 Then
            Dim separadorImpuesto As String = Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim impuesto As String = CStr(txtTipoImpuestoProd.SelectedValue)
            If separadorImpuesto = StringLookup.GetString(2761) Then
                impuesto = impuesto.Replace(StringLookup.GetString(2764), "")
                impuesto = impuesto.Replace(StringLookup.GetString(2761), StringLookup.GetString(2764))
            Else
                impuesto = impuesto.Replace(StringLookup.GetString(2761), "")
            End If
            ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(4448) & impuesto
        End If
        ' The ISBN is added only when tipo_programa contains 845. The brand filter below uses the
        ' wider set of four texts.
        If tipo_programa.Contains(StringLookup.GetString(845)) Then
            If txtIsbn.Text <> "" Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(4471) & txtIsbn.Text & StringLookup.GetString(1470)
        End If


        If tipo_programa.Contains(StringLookup.GetString(845)) Or tipo_programa.Contains(StringLookup.GetString(864)) Or tipo_programa.Contains(StringLookup.GetString(885)) Or tipo_programa.Contains(StringLookup.GetString(904)) Then

            If cbMarca.SelectedIndex > 0 Then ConsultaAtributos = ConsultaAtributos & StringLookup.GetString(4498) & cbMarca.SelectedValue
        End If


        ' ConsultaAtributos is built separately and is joined to the opening text 2482 and the
        ' closing text 1599 only here.
        Consulta = Consulta & ConsultaAtributos & StringLookup.GetString(1599)
        NotificarDesarrollador(Consulta, StringLookup.GetString(4545))
    End Sub

End Class
