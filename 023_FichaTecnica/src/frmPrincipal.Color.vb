' Handles the colour-work section of the technical sheet. GrabarColor turns the eight colour text
' boxes into a comma-separated field=value list and inserts it into FT_COLOR_DETALLE, and clicking
' a grid row loads that row back into the same boxes. The row click also stores the row's detail
' code and work code in two fields, and the row's index in the delete button's Tag. The delete
' handler reads these to remove the row from the database and the grid, then clears the boxes. A
' search dialog can fill the product box with a product description.
Imports System.Data.OleDb
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Detail code of the grid row clicked last; cmdEliminarColor_Click deletes the database row
    ''' whose FT_COD_COLOR_DETALLE equals it.
    ''' </summary>
    Private codigoColorDetalle As Long
    ''' <summary>
    ''' Taken from cell 10 of the clicked row and passed as the code in ImprimirFicha_Click's print
    ''' request.
    ''' </summary>
    Private codigoTrabajoColor As Long

    Public Sub GrabarColor()
        Dim ultimo As Long
        Dim consulta As String
        Dim obser As String

        ' New FT_COD_COLOR_DETALLE value for the row about to be inserted.
        ultimo = obtenerCodigo(cTablaDetalleColor)
        obser = txtObservacionesColor.Text
        ' Each sigIndividual in the notes becomes sigDoble before saving, and gridColor_CellClick
        ' swaps them back when the row is loaded.
        obser = obser.Replace(Utilidades.Caracteres.sigIndividual, Utilidades.Caracteres.sigDoble)



        consulta = ""
        ' Every pair ends with a comma, the last one included, and the box values are appended
        ' exactly as typed, without quotes.
        consulta = consulta & "FT_COD_COLOR_DETALLE=" & ultimo & ","
        consulta = consulta & "FT_COD_FICHA=" & codCliente & ","
        consulta = consulta & "FT_PROD=" & txtProducto.Text & ","
        consulta = consulta & "FT_CANT=" & txtCantidad.Text & ","
        consulta = consulta & "FT_RAIZ=" & txtRaiz.Text & ","
        consulta = consulta & "FT_MEDIO=" & txtMedio.Text & ","
        consulta = consulta & "FT_PUNTAS=" & txtPuntas.Text & ","
        consulta = consulta & "FT_TIEMPO_CALOR=" & txtTiempoCalorColor.Text & ","
        consulta = consulta & "FT_TIPO_CALOR=" & txtTipoCalorColor.Text & ","
        consulta = consulta & "FT_OBSERVACIONES=" & obser & ","

        consulta = consulta & "FT_USER=" & codUsuario & ","
        ' Only the date is stored, formatted by the current culture, with no time part.
        consulta = consulta & "FT_FECHA=" & DateTime.Now.ToShortDateString & ","


        baseDeDatos.Insert_BD_Local(cTablaDetalleColor, consulta, serial, bd_remota, "")

    End Sub

    Public Function HayDatosColor() As Boolean
        Dim hay As Boolean
        hay = False

        ' Each value is trimmed first, so a box holding only spaces counts as empty, and one
        ' non-blank box is enough to return True.
        If Trim(txtProducto.Text) <> "" Or Trim(txtCantidad.Text) <> "" Or Trim(txtRaiz.Text) <> "" Or
            Trim(txtMedio.Text) <> "" Or Trim(txtPuntas.Text) <> "" Or Trim(txtTiempoCalorColor.Text) <> "" Or
            Trim(txtObservacionesColor.Text) <> "" Or Trim(txtTipoCalorColor.Text) <> "" Then
            hay = True
        End If

        Return hay
    End Function


    Private Sub LimpiarColor()
        txtProducto.Text = ""
        txtCantidad.Text = ""
        txtRaiz.Text = ""
        txtMedio.Text = ""
        txtPuntas.Text = ""
        txtTiempoCalorColor.Text = ""
        txtTipoCalorColor.Text = ""
        txtObservacionesColor.Text = ""

    End Sub

    Private Sub gridColor_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridColor.CellClick

        ' Clicks on the header give RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            Dim row As DataGridViewRow = Me.gridColor.Rows(e.RowIndex)
            ' Cells are read by position: 0 is the detail code, 2 to 9 fill the eight boxes and 10
            ' is the work code, so changing the grid's column order changes what is loaded.
            codigoColorDetalle = row.Cells(0).Value

            Me.txtProducto.Text = row.Cells(2).Value
            Me.txtCantidad.Text = row.Cells(3).Value
            Me.txtRaiz.Text = row.Cells(4).Value
            Me.txtMedio.Text = row.Cells(5).Value
            Me.txtPuntas.Text = row.Cells(6).Value
            Me.txtTiempoCalorColor.Text = row.Cells(7).Value
            Me.txtTipoCalorColor.Text = row.Cells(8).Value

            Dim obser As String
            obser = row.Cells(9).Value
            obser = obser.Replace(Utilidades.Caracteres.sigDoble, Utilidades.Caracteres.sigIndividual)
            Me.txtObservacionesColor.Text = obser

            ' The accept button starts one pixel before the delete button's right edge and loses
            ' the delete button's width; with a 600-wide grid and a delete button at Left 10 and
            ' Width 100, it gets Left 109 and Width 500.
            Me.cmdAceptarColor.Left = Me.cmdEliminarColor.Left + Me.cmdEliminarColor.Width - 1
            Me.cmdAceptarColor.Width = Me.gridColor.Width - Me.cmdEliminarColor.Width
            Me.cmdEliminarColor.Visible = True

            ' The Tag keeps the row index for the delete handler, where -1 means no row is
            ' selected.
            Me.cmdEliminarColor.Tag = e.RowIndex
            codigoTrabajoColor = row.Cells(10).Value

        End If

    End Sub

    Private Sub cmdEliminarColor_Click(sender As Object, e As System.EventArgs) Handles cmdEliminarColor.Click

        ' The database row goes first, then the grid row at the stored index, and the Tag returns
        ' to -1 so a second click deletes nothing.
        If Me.cmdEliminarColor.Tag > -1 Then
            baseDeDatos.Delete_BD_Local(cTablaDetalleColor, serial, bd_remota, "FT_COD_COLOR_DETALLE=" & codigoColorDetalle)


            Me.gridColor.Rows.RemoveAt(Me.cmdEliminarColor.Tag)
            Me.cmdEliminarColor.Tag = -1
            LimpiarColor()
        End If


    End Sub

    ''' <summary>
    ''' One handler serves all eight colour boxes; sender is typed Object, so BackColor and
    ''' SelectAll are resolved at run time.
    ''' </summary>
    Private Sub txtPuntas_GotFocus(sender As Object, e As System.EventArgs) Handles txtPuntas.GotFocus, txtRaiz.GotFocus, txtMedio.GotFocus, txtProducto.GotFocus, txtCantidad.GotFocus, txtObservacionesColor.GotFocus, txtTipoCalorColor.GotFocus, txtTiempoCalorColor.GotFocus

        sender.BackColor = colores.ObtenerColor_Foco
        sender.SelectAll()

    End Sub
    Private Sub txtPuntas_LostFocus(sender As Object, e As System.EventArgs) Handles txtPuntas.LostFocus, txtRaiz.LostFocus, txtMedio.LostFocus, txtProducto.LostFocus, txtCantidad.LostFocus, txtObservacionesColor.LostFocus, txtTipoCalorColor.LostFocus, txtTiempoCalorColor.LostFocus

        sender.BackColor = colores.ObtenercolorTextBox

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim dev As String
        Dim prod As New Buscar.Productos
        Dim codigo As String
        Dim descripcion As String

        dev = prod.Buscar(conn)
        ' Buscar returns "-1" when nothing is chosen; otherwise the text before the first comma is
        ' the product code.
        If dev <> "-1" Then
            codigo = Split(dev, ",")(0)
            descripcion = Split(dev, ",")(1)

            Me.Carga_Producto(codigo)

        End If
    End Sub

    Private Sub Carga_Producto(ByVal codigoProducto As String)
        ' The code is appended right after the = in sConsulta, without quotes. Only the first row
        ' is read, and when there is no row the product box keeps its text.
        Dim dt As DataTableReader = baseDeDatos.ConsultaBD_DataTableReader(sConsulta & codigoProducto)
        If dt.Read Then
            Me.txtProducto.Text = dt("PR_DESCRIPCION")
        End If
    End Sub

End Class
