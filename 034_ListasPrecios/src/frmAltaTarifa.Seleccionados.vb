' Loads a tariff's header and selected products from the database into labels and a grid, and can
' fill each row's price with a second query. When the user accepts, it writes the header and one
' product record per grid row to the local database. The field _idtarifamod is shared by loading
' and saving: zero means a new tariff, and saving replaces it with the next free id. The name
' panel has to be accepted first, because saving reads the name and dates from the labels that
' panel fills. Cancelling closes the form without writing anything.
Imports Utilidades

Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zero marks a tariff not yet stored; every query and record here is keyed by this value.
    ''' </summary>
    Dim _idtarifamod As Long

#Region "Gestión Grid Seleccionados"

    ''' <summary>
    ''' Runs two queries, the header first and then the product rows; if the header query returns
    ''' nothing, the labels keep their earlier text.
    ''' </summary>
    Private Sub CargarGridSeleccionados()

        Dim dt As DataTableReader = BD.ConsultaBD_DataTableReader(strCargaTarifa & _idtarifamod)

        If dt.Read Then
            lblNomTarifa.Text = dt.Item("nombretarifa")
            lblDesde.Text = Format(dt.Item("d_f_desde"), "Short Date")
            lblHasta.Text = Format(dt.Item("d_f_hasta"), "Short Date")
        End If

        Dim strSelect As String = strCargaGridSeleccionados & _idtarifamod

        ' When StrAplicacion contains any of the four markers, the PVP variant of the query is
        ' used, which supplies the "principal" column read below.
        If StrAplicacion.Contains(TARIFAPRECIOS) Or StrAplicacion.Contains(TARIFAPRODUCTOS) Or StrAplicacion.Contains(ASIGNATARIFA) Or StrAplicacion.Contains(VENTAS) Then
            strSelect = strCargaGridSeleccionadosPVP & _idtarifamod
        End If

        dt = BD.ConsultaBD_DataTableReader(strSelect)

        ' Clearing first means a repeated load replaces the rows instead of adding to them.
        gridSeleccionados.Rows.Clear()
        Do While dt.Read

            gridSeleccionados.Rows.Add()
            With gridSeleccionados.Rows(gridSeleccionados.RowCount - UNO)
                .Cells("idprod").Value = dt.Item("idprod")
                .Cells("codigo").Value = dt.Item("codigo")
                .Cells("producto").Value = dt.Item("producto")
                .Cells("codrelacionado").Value = dt.Item("codrelacionado")

                If StrAplicacion.Contains(TARIFAPRECIOS) Or StrAplicacion.Contains(TARIFAPRODUCTOS) Or StrAplicacion.Contains(ASIGNATARIFA) Or StrAplicacion.Contains(VENTAS) Then

                    ' The principal value is copied and its price looked up only when its text is
                    ' longer than DOS characters; shorter values leave the principal, price and
                    ' consumido cells empty.
                    If dt.Item("principal").ToString.Length > DOS Then
                        .Cells("principal").Value = dt.Item("principal")
                        'Buscar Precio
                        CargarPrecioTarifa(dt.Item("codrelacionado"), dt.Item("principal"), gridSeleccionados.Rows(gridSeleccionados.RowCount - UNO))
                    End If

                End If

            End With

        Loop


    End Sub

    Private Sub CargarPrecioTarifa(idprodrelacionado As Long, principal As String, gridrow As DataGridViewRow)
        ' Filters by the related product id and the principal value; single quotes in principal
        ' are doubled so the value stays inside its quoted literal.
        Dim sql As String = strCargaPrecio & myAnd & strPrice & myAnd & strWhere & CAMPOIDPROD & igual & idprodrelacionado & myAnd & strColPrincipal & igual & principal.Replace("'", "''") & Apostrofe

        Dim dt As DataTableReader = BD.ConsultaBD_DataTableReader(sql)

        ' Only the first matching row is used; with no match the row's price cells stay as they
        ' were.
        If dt.Read Then
            gridrow.Cells("precio").Value = dt.Item("precio")
            gridrow.Cells("consumido").Value = dt.Item("consumido")
        End If
    End Sub


    Private Sub BotonAyuda1_Aceptar(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        ' Saving runs before DialogResult is set, so the caller sees OK only if every write
        ' finished without throwing.
        GrabarDatosTarifa()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Function NuevoIdTarifa() As Long
        Dim id As Long = CERO
        Dim sql As String = strMaxIdTarifa

        Dim dt As DataTableReader = BD.ConsultaBD_DataTableReader(sql)

        ' An empty table gives a DBNull maximum, which is treated as CERO; a maximum of 7 yields
        ' 8.
        If dt.Read Then id = IIf(IsDBNull(dt.Item(CAMPOMAXIDTARIFA)), CERO, dt.Item(CAMPOMAXIDTARIFA))

        id += UNO

        Return id
    End Function

    Private Sub GrabarDatosTarifa()
        Dim Linea As String

        ' An existing tariff is updated by deleting and reinserting its header, then deleting all
        ' its product records so the loop below can rewrite them from the grid; the alta date is
        ' reset to today in both branches.
        If _idtarifamod = CERO Then
            _idtarifamod = NuevoIdTarifa()

            Linea = CAMPOIDTARIFA & _idtarifamod & Separador
            Linea = Linea & CAMPONOMBRETARIFA & lblNomTarifa.Text & Separador
            Linea = Linea & CAMPOFECHAALTA & Now.ToShortDateString & Separador
            Linea = Linea & CAMPOFECHADESDE & lblDesde.Text & Separador
            Linea = Linea & CAMPOFECHAHASTA & lblHasta.Text & Separador

            BD.Insert_BD_Local(TABLATARIFAS, Linea, RutaBDLocal, ClaveBDLocal, "")
        Else
            BD.Delete_BD_Local(TABLATARIFAS, RutaBDLocal, ClaveBDLocal, CAMPOIDTARIFA & _idtarifamod)

            Linea = CAMPOIDTARIFA & _idtarifamod & Separador
            Linea = Linea & CAMPONOMBRETARIFA & lblNomTarifa.Text & Separador
            Linea = Linea & CAMPOFECHAALTA & Now.ToShortDateString & Separador
            Linea = Linea & CAMPOFECHADESDE & lblDesde.Text & Separador
            Linea = Linea & CAMPOFECHAHASTA & lblHasta.Text & Separador

            BD.Insert_BD_Local(TABLATARIFAS, Linea, RutaBDLocal, ClaveBDLocal, "")

            BD.Delete_BD_Local(TABLATARIFAPRODUCTOS, RutaBDLocal, ClaveBDLocal, CAMPOIDTARIFA & _idtarifamod)
        End If

        ' Each grid row becomes one product record; both the product id and the code come from the
        ' COLCODIGO cell.
        For Each fila As DataGridViewRow In gridSeleccionados.Rows

            Linea = CAMPOIDTARIFA & _idtarifamod & Separador
            ' The product id is the product's code: the selected grid has no "codrelacionado" column.
            Linea = Linea & CAMPOIDPRODUCTO & fila.Cells(COLCODIGO).Value & Separador
            Linea = Linea & CAMPOCODIGO & fila.Cells(COLCODIGO).Value & Separador

            ' The price field is added only under the same four-marker condition used when
            ' loading, so otherwise records carry no price.
            If StrAplicacion.Contains(TARIFAPRECIOS) Or StrAplicacion.Contains(TARIFAPRODUCTOS) Or StrAplicacion.Contains(ASIGNATARIFA) Or StrAplicacion.Contains(VENTAS) Then
                Linea = Linea & CAMPOPRECIO & fila.Cells(COLPVP).Value & Separador
            End If

            BD.Insert_BD_Local(TABLATARIFAPRODUCTOS, Linea, RutaBDLocal, ClaveBDLocal, "")

        Next

    End Sub

#End Region

#Region "Acciones Forms"


    Private Sub BotonAyuda2_Cancelar(sender As Object, e As EventArgs) Handles cmdCancelarDescuento.Click, cmdCancelarNombre.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' An empty name shows a message and returns focus to the box; otherwise the name and dates go
    ''' into the labels that GrabarDatosTarifa stores.
    ''' </summary>
    Private Sub BotonAyuda2_Aceptarnombre(sender As Object, e As EventArgs) Handles cmdAceptarNombre.Click

        If txtNomTarifa.Text.Length = CERO Then
            Dim res As MsgBoxResult = MsgBox(TARIFASINNOMBRE, MsgBoxStyle.OkOnly, TITULOFORMULARIO)
            txtNomTarifa.Focus()
        Else
            lblNomTarifa.Text = txtNomTarifa.Text
            lblDesde.Text = dtpDesde.Value.ToShortDateString
            lblHasta.Text = dtpHasta.Value.ToShortDateString

            ' The name panel gives way to the products panel, which sits in its place.
            frHijo.Visible = FALSO
            frProductos.Visible = True
        End If

    End Sub


    Private Sub txtNombre_GotFocus(sender As Object, e As EventArgs) Handles txtNomTarifa.GotFocus, ct_buscar_n.GotFocus, ct_buscar_c.GotFocus

        ' The sender is late-bound, so each handled control must expose a BackColor property.
        sender.BackColor = Colorear.ObtenerColor_Foco

    End Sub

    Private Sub txtNombre_LostFocus(sender As Object, e As EventArgs) Handles txtNomTarifa.LostFocus, ct_buscar_n.LostFocus, ct_buscar_c.LostFocus

        ' Restores the default colour set aside by the GotFocus handler.
        sender.BackColor = Colorear.ObtenercolorTextBox

    End Sub

#End Region

    ''' <summary>
    ''' Returns the tariff's name, or an empty string when no row matches.
    ''' </summary>
    Private Function NoTarifa(idtarifa As Long) As String
        Dim Linea As String = ""

        Dim dt As DataTableReader = BD.ConsultaBD_DataTableReader(strCargaTarifa & idtarifa & myandstring)

        If dt.Read Then

            Linea = dt.Item("nombretarifa")

        End If

        dt.Close()

        Return Linea

    End Function

    ''' <summary>
    ''' Looks up the stored value for this tariff and column code, and falls back to the product
    ''' code queried with the same id; returns an empty string if both lookups find nothing.
    ''' </summary>
    Private Function ValorTexto(ByVal idtarifa As Long, ColCodigo As String) As String
        Dim Linea As String = ""

        With BD

            Dim dt As DataTableReader = .ConsultaBD_DataTableReader(strConsultaValorTexto & idtarifa & strAndColCodigo & ColCodigo.Replace("'", "''") & Apostrofe)

            If dt.Read Then
                Linea = dt.Item("valor")
            End If

            dt.Close()

            ' The fallback also runs when a row exists but its value is an empty string.
            If Linea.Length = CERO Then
                dt = BD.ConsultaBD_DataTableReader(strCargaProducto & idtarifa)

                If dt.Read Then
                    Linea = dt.Item("codigo")
                End If

                dt.Close()

            End If
        End With

        Return Linea
    End Function


End Class
