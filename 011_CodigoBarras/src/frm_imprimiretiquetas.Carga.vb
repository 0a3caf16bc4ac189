' Prepares the label-printing form and fills its product grid. On load it sizes the two grids'
' columns, shows or hides columns 2 and 3, reads the currency symbol and builds one clickable
' panel for each row of a style query; clicking a panel stores its style number in nomestilo and
' passes it to Estilos. The search and view-all buttons empty grid_productos and refill it, either
' through Buscarproductoporcodigo or through cargartodosproductos. For products that
' ComprobarSiEsPack reports as packs, cargartodosproductos runs a second query and adds one row
' per result. All queries go through ConBd, which frm_Load assigns before it calls
' pantallainicial.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms
Imports CodigoBarras.MD5
Imports System.Linq


Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column widths are shares of each grid's current width, so they only match the layout the
    ''' form has when Load fires. For a 1000-pixel grid_productos, the widths are 200, 399, 100, 100
    ''' and 200, which is 99.9% in total.
    ''' </summary>
    Private Sub frm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConBd = New ConexionBD(conexion)
        grid_productos.Columns(0).Width = CInt(grid_productos.Width * 20 / 100)
        grid_productos.Columns(1).Width = CInt(grid_productos.Width * 39.9 / 100)
        grid_productos.Columns(2).Width = CInt(grid_productos.Width * 10 / 100)
        grid_productos.Columns(3).Width = CInt(grid_productos.Width * 10 / 100)
        grid_productos.Columns(4).Width = CInt(grid_productos.Width * 20 / 100)
        grid_seleccion.Columns(0).Width = CInt(grid_seleccion.Width * 15 / 100)
        grid_seleccion.Columns(1).Width = CInt(grid_seleccion.Width * 35 / 100)
        grid_seleccion.Columns(2).Width = CInt(grid_seleccion.Width * 10 / 100)
        grid_seleccion.Columns(3).Width = CInt(grid_seleccion.Width * 10 / 100)
        grid_seleccion.Columns(4).Width = CInt(grid_seleccion.Width * 20 / 100)
        grid_seleccion.Columns(5).Width = CInt(grid_seleccion.Width * 10 / 100)
        ' Column 6 gets 0.01% of the width, far below one pixel for normal grid sizes, so it is
        ' kept out of sight while it still holds a value. The shares of grid_seleccion add up to
        ' 100.01%.
        grid_seleccion.Columns(6).Width = CInt(grid_seleccion.Width * 0.01 / 100)

        ' When the condition fails, columns 2 and 3 are hidden and their widths are added to
        ' column 1 so the grid stays filled. For example, 399 + 100 + 100 gives column 1 a width
        ' of 599 on a 1000-pixel grid.
        If variableprincipal.Contains("") Or variableprincipal.Contains("") Or variableprincipal.Contains("") Or variableprincipal.Contains("") Then
            grid_productos.Columns(2).Visible = True
            grid_productos.Columns(3).Visible = True
            grid_seleccion.Columns(2).Visible = True
            grid_seleccion.Columns(3).Visible = True
        Else
            grid_productos.Columns(2).Visible = False
            grid_productos.Columns(3).Visible = False
            grid_seleccion.Columns(2).Visible = False
            grid_seleccion.Columns(3).Visible = False
            grid_productos.Columns(1).Width = grid_productos.Columns(1).Width + grid_productos.Columns(2).Width + grid_productos.Columns(3).Width
            grid_seleccion.Columns(1).Width = grid_seleccion.Columns(1).Width + grid_seleccion.Columns(2).Width + grid_seleccion.Columns(3).Width
        End If

        ' pantallainicial runs after the grid setup and uses ConBd, which must already be assigned
        ' above.
        pantallainicial()
        fr_horizontal.BackColor = ObjColores.ObtenerColor_Barras
        GroupBox1.ForeColor = ObjColores.Obtenercolorletra
        GroupBox2.ForeColor = ObjColores.Obtenercolorletra
    End Sub

    ''' <summary>
    ''' Loads the currency symbol, builds the style panels and focuses the product code box. It then
    ''' lines up the quantity label and the confirm button against txt_cantidadetiquetas, which
    ''' itself is aligned to Button1.
    ''' </summary>
    Sub pantallainicial()
        ObtenerMoneda()

        CrearBotones()

        lb_nombreproducto.Text = ""
        txt_codigoproducto.Focus()
        txt_codigoproducto.BackColor = ObjColores.ObtenerColor_Foco

        txt_cantidadetiquetas.Top = Button1.Top
        lb_cantidad.Left = txt_cantidadetiquetas.Left - lb_cantidad.Width
        ' The label's top is set to the vertical middle of the text box, for example 100 + 20 / 2
        ' = 110, with the result rounded by CInt.
        lb_cantidad.Top = CInt(txt_cantidadetiquetas.Top + txt_cantidadetiquetas.Height / 2)

        bt_confirmarcantidad.Height = txt_cantidadetiquetas.Height
        bt_confirmarcantidad.Top = txt_cantidadetiquetas.Top

        lb_nombreproducto.Left = txt_cantidadetiquetas.Left
    End Sub


    ''' <summary>
    ''' By default it reads the config row with the highest id, which is taken as the current
    ''' settings. An alternative query replaces it when variableprincipal contains one of three
    ''' values.
    ''' </summary>
    Sub ObtenerMoneda()
        Dim sqlmoneda As String = "SELECT * FROM config " &
                "WHERE id =(SELECT MAX(id) FROM config)"

        If variableprincipal.Contains(BD.DeCrypt("2/WiC0bs5GqDU5HxK25HSg==", "T3m5M06ComoEsta")) Or variableprincipal.Contains(BD.DeCrypt("qlNfq6COpyDxkC6pt3vtcg==", "T3m5M06ComoEsta")) Or variableprincipal.Contains(BD.DeCrypt("vOjVPPsJehkKWSlObPh2TQ==", "T3m5M06ComoEsta")) Then
            sqlmoneda = BD.DeCrypt("EC3gm2Cnz5fHRXadwgJACkLvmCzN0S5P", "T3m5M06ComoEsta")
        End If

        Dim ltrMoneda As DataTableReader = ConBd.ConsultaBD_DataTableReader(sqlmoneda)

        ' Only the first row is read. If there is no row or the column is null, simbolomoneda
        ' keeps whatever value it already had.
        If ltrMoneda.Read Then
            If Not IsDBNull(ltrMoneda.Item(BD.DeCrypt("13b92YLjDV50M540MjuRSg==", "T3m5M06ComoEsta"))) Then
                simbolomoneda = ltrMoneda.Item(BD.DeCrypt("13b92YLjDV50M540MjuRSg==", "T3m5M06ComoEsta"))
            End If
        End If
        ltrMoneda.Close()
    End Sub



#Region "OBJBTN click Grupo"

    ''' <summary>
    ''' Builds one ObjetoPanel for each row returned by the style query and shows them in
    ''' panelEtiquetas. Each panel's Valor carries the style number that objpanel_Click later reads
    ''' back.
    ''' </summary>
    Private Sub CrearBotones()
        Dim i As Integer = 0
        Dim ListObjetoPanel As New List(Of Object)
        Dim lcGrupos As DataTableReader = ConBd.ConsultaBD_DataTableReader(BD.DeCrypt("DAKhG9gfzIhtGNMK088OknWyLSzkAWMjdox0FXGzFWg=", "T3m5M06ComoEsta"))

        While lcGrupos.Read
            ' Estilo falls back to 0 when the checked column is null. The other fields fall back
            ' to an empty string, so the comparisons below never see a DBNull.
            Dim Estilo As Integer = IIf(IsDBNull(lcGrupos.Item(BD.DeCrypt("UOv0U+uZUiqwYWYDZW53PA==", "T3m5M06ComoEsta"))), 0, lcGrupos.Item(BD.DeCrypt("ArIyy29rWk/erbHLznHgng==", "T3m5M06ComoEsta")))
            Dim Titulo As String = IIf(IsDBNull(lcGrupos.Item(BD.DeCrypt("Il4CQr8X2PlV8COXViO18g==", "T3m5M06ComoEsta"))), "", lcGrupos.Item(BD.DeCrypt("Il4CQr8X2PlV8COXViO18g==", "T3m5M06ComoEsta")))
            Dim Fichero As String = IIf(IsDBNull(lcGrupos.Item(BD.DeCrypt("70ENa3noXiMLO6ah6gCoGQ==", "T3m5M06ComoEsta"))), "", lcGrupos.Item(BD.DeCrypt("70ENa3noXiMLO6ah6gCoGQ==", "T3m5M06ComoEsta")))
            Dim Estandar As String = IIf(IsDBNull(lcGrupos.Item(BD.DeCrypt("KwYJpAJ2BHv07iNsvnB5qQ==", "T3m5M06ComoEsta"))), "", lcGrupos.Item(BD.DeCrypt("KwYJpAJ2BHv07iNsvnB5qQ==", "T3m5M06ComoEsta")))
            Dim Accion As String = IIf(IsDBNull(lcGrupos.Item(BD.DeCrypt("GWJkEhCgICib2/AYJuyWfA==", "T3m5M06ComoEsta"))), "", lcGrupos.Item(BD.DeCrypt("GWJkEhCgICib2/AYJuyWfA==", "T3m5M06ComoEsta")))
            Dim TituloBoton As String = ""
            ' The button caption depends only on Fichero. For one Fichero value, a suffix is
            ' appended based on the pair of Estandar and Accion values. A row whose values match
            ' none of the cases gets an empty caption.
            If Fichero.Length > 0 Then
                If Fichero = BD.DeCrypt("AM7cJ66U4kt8Ol6NerFA2Q==", "T3m5M06ComoEsta") Then
                    TituloBoton = BD.DeCrypt("kt1wC506lJTnAxPfbXw2UQ==", "T3m5M06ComoEsta")
                ElseIf Fichero = BD.DeCrypt("xTvc58urMt6/CV6j2cgnvg==", "T3m5M06ComoEsta") Then
                    TituloBoton = BD.DeCrypt("L4Bc8TjTjqB4ytJYpB87LA==", "T3m5M06ComoEsta")
                ElseIf Fichero = BD.DeCrypt("t6W52jocdXYpzQTWhJ4ZUw==", "T3m5M06ComoEsta") Then
                    TituloBoton = BD.DeCrypt("Kqrw/QF9mh8XZZIJQd6e1Q==", "T3m5M06ComoEsta")
                ElseIf Fichero = BD.DeCrypt("kHPmZl99+sdp2IJeUOXxVQ==", "T3m5M06ComoEsta") Then
                    TituloBoton = BD.DeCrypt("aXmR/Dx/gA59jinN1WqD6w==", "T3m5M06ComoEsta")
                    If Estandar = BD.DeCrypt("kZkMq+mcsWIP79BitZzkGA==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("+6NB4kwaRKhxPGtU51+yyQ==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("LwJjdpxCnB3bcAfXzUpLoA==", "T3m5M06ComoEsta")
                    ElseIf Estandar = BD.DeCrypt("B2F9u20o744c0SemDL8LHQ==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("+6NB4kwaRKhxPGtU51+yyQ==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("LwJjdpxCnB1FwkSVfi2BIw==", "T3m5M06ComoEsta")
                    ElseIf Estandar = BD.DeCrypt("DA30i0VeO0CwmB4ezx3Aow==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("YdIa4/jUek4T7szXsNng+Q==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("MAq6uHejUeocBFYSNARrlA==", "T3m5M06ComoEsta")
                    ElseIf Estandar = BD.DeCrypt("MLIvfDLkVIlH9UL/EFFwpg==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("YdIa4/jUek4T7szXsNng+Q==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("MAq6uHejUeocBFYSNARrlA==", "T3m5M06ComoEsta")
                    ElseIf Estandar = BD.DeCrypt("6TIUeifsN1ZgmP+VIybhAA==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("0QECBjpUQgWY8UXQh5IDsw==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("KQqVrxE2qgs4ER7H3631Sg==", "T3m5M06ComoEsta")
                    ElseIf Estandar = BD.DeCrypt("kZkMq+mcsWIP79BitZzkGA==", "T3m5M06ComoEsta") And Accion = BD.DeCrypt("0QECBjpUQgWY8UXQh5IDsw==", "T3m5M06ComoEsta") Then
                        TituloBoton &= BD.DeCrypt("dl7R4c0N3Xgl0s4knkzL5w==", "T3m5M06ComoEsta")
                    End If
                End If
            End If
            ' objpanel_Imp is a form field that is replaced on each row, so after the loop it
            ' refers to the last panel built.
            objpanel_Imp = New ObjetoPanel
            ' i Mod 4 cycles 0, 1, 2, 3, 0… through the rows. For example, the fifth row (i = 4)
            ' gets color index 0.
            Dim Color As Integer = i Mod 4
            objpanel_Imp.ColorBoton = ColorBoton(Color)
            objpanel_Imp.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Imp.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Imp.VisibleLabel = True
            objpanel_Imp.MostrarImagen = False
            objpanel_Imp.TextoLabel = Titulo
            objpanel_Imp.TextoBoton = TituloBoton
            objpanel_Imp.FuenteTextoBoton = New Font(BD.DeCrypt("qJjtkdhdOXTtv4Wxf90SvA==", "T3m5M06ComoEsta"), 9, FontStyle.Bold)
            objpanel_Imp.Anchor = (AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right)
            objpanel_Imp.ColorMarcoBoton = ObjColores.ObtenerColor_MarcoBoton

            objpanel_Imp.Valor = Estilo
            AddHandler objpanel_Imp.ClickBoton, AddressOf objpanel_Click
            ListObjetoPanel.Add(objpanel_Imp)
            i += 1
            ' MostrarLista is called again after each addition with the growing list, so the last
            ' call shows every panel. If the query returns no rows, it is never called.
            panelEtiquetas.MostrarLista(ListObjetoPanel)
        End While
        lcGrupos.Close()
    End Sub

    ''' <summary>
    ''' Copies the clicked panel's style number into nomestilo, shows its button caption as the
    ''' label name and hands the style to Estilos.
    ''' </summary>
    Private Sub objpanel_Click(sender As Object, panelPulsado As ObjetoPanel)
        Dim ObjPanelTemporal As New ObjetoPanel
        ObjPanelTemporal = panelPulsado
        Dim Estilo As Integer = ObjPanelTemporal.Valor
        nomestilo = Estilo
        lblNomEtiqueta.Text = ObjPanelTemporal.TextoBoton
        Estilos(Estilo)
    End Sub

    ''' <summary>
    ''' All four indexes give the same focus color. Any other value falls to Case Else and returns
    ''' the default Color value, which is Color.Empty.
    ''' </summary>
    Private Function ColorBoton(ByVal Color As Object) As Color
        Dim varDevolver As Color
        Select Case Color
            Case 0
                varDevolver = ObjColores.ObtenerColor_Foco
            Case 1
                varDevolver = ObjColores.ObtenerColor_Foco
            Case 2
                varDevolver = ObjColores.ObtenerColor_Foco
            Case 3
                varDevolver = ObjColores.ObtenerColor_Foco
            Case Else
        End Select
        Return varDevolver
    End Function

#End Region

    ''' <summary>
    ''' Clears the shared printer list and selection index before closing, so the next opening of
    ''' the form starts without a chosen printer.
    ''' </summary>
    Private Sub bt_salir_Click(sender As Object, e As EventArgs) Handles bt_salir_imprimir.Click
        listaimpresoras = Nothing
        impresoraseleccionada = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' The product code is appended straight to the query text. The function returns True when the
    ''' query yields at least one row.
    ''' </summary>
    Friend Function ComprobarSiEsPack(ByVal codpro As Long) As Boolean
        Dim devolver As Boolean = False
        Dim ltrpack As DataTableReader = ConBd.ConsultaBD_DataTableReader(BD.DeCrypt("uxu1cRG9nFXeC7s/HqakBhQUJymirdj4", "T3m5M06ComoEsta") & codpro)
        devolver = False
        If ltrpack.Read Then
            devolver = True
        End If
        ltrpack.Close()
        Return devolver
    End Function
    ''' <summary>
    ''' Appends rows to grid_productos without clearing it, so callers empty the grid first. Each
    ''' row holds the internal code, the barcode unit, two description cells, the parent product and
    ''' the product code in cells 0 to 5.
    ''' </summary>
    Sub cargartodosproductos()
        codigoproductoboton = 0
        Dim descripcion As String, codinterno As String, Unidad_venta_codbarras As String, productoPadre As String, DescripcionPadre As String
        Dim fila As Integer
        Dim sqltodos As String = BD.DeCrypt("lK0s3AUM5T3CRxqKreMTf0YiBaDRoRQ8nNt/RYBbYqC4bjDdfRV72QGVFcV1Hh4Qhmb9LhItXa9y" &
                   "abRRwX21bMcViq1yMzbDllUWv/6WOO6BpuBg1ZZ9JSHVDXKd/Gb8yLv/hd9Y2E1oQvh9RY" &
                    "Ef6l0HVDtO4XLQCOGS4l3aJL9o/ECCeq9OanAnK99zcawMQ6pkAfdICjC6oENp7YspAJLH" &
                   "qTxNL0TImb", "T3m5M06ComoEsta")
        ' The default query is swapped for another one depending on what variableprincipal
        ' contains, in the same way as in ObtenerMoneda.
        If variableprincipal.Contains(BD.DeCrypt("2/WiC0bs5GqDU5HxK25HSg==", "T3m5M06ComoEsta")) Or variableprincipal.Contains(BD.DeCrypt("qlNfq6COpyDxkC6pt3vtcg==", "T3m5M06ComoEsta")) Or variableprincipal.Contains(BD.DeCrypt("vOjVPPsJehkKWSlObPh2TQ==", "T3m5M06ComoEsta")) Then
            sqltodos = BD.DeCrypt("EC3gm2Cnz5fHRXadwgJACkLvmCzN0S5P", "T3m5M06ComoEsta")
        ElseIf variableprincipal.Contains("") Or variableprincipal.Contains("") Or variableprincipal.Contains("") Then
            sqltodos = ""
        End If
        Dim lecturaTodos As DataTableReader = ConBd.ConsultaBD_DataTableReader(sqltodos)

        While lecturaTodos.Read

            ' codigoproductoboton is a form field, so after the loop it holds the code of the last
            ' product read, or 0 if there were none.
            codigoproductoboton = lecturaTodos.Item(BD.DeCrypt("4v6hiGC3wiZ075b2yFHrnQ==", "T3m5M06ComoEsta"))

            If variableprincipal.Contains("") Or variableprincipal.Contains("") Or variableprincipal.Contains("") Or variableprincipal.Contains("") Then
                ' For a pack, one grid row is added for each row returned by the second query.
                ' Cells 2 and 3 are filled from that query instead of being left blank.
                If ComprobarSiEsPack(codigoproductoboton) Then
                    Dim _sqlCO As String = BD.DeCrypt("svpJFDgviSKtJzff4QQsSAAkXbJ8CT28t0GYTF+WSgWhpGADBNgWKCX9TzqKoOVxoTwtMEZBDXoF" &
                                    "vQQu1z6eBklVAF7NDbV7X0W6TBOZuULxAP70JhwBR52nz+3o4rk+SgtvShTkJi7a", "T3m5M06ComoEsta") & codigoproductoboton
                    Dim lectorCO As DataTableReader = ConBd.ConsultaBD_DataTableReader(_sqlCO)
                    While lectorCO.Read
                        Unidad_venta_codbarras = lectorCO.Item(BD.DeCrypt("aw22uHfG7Nd8riWMFl5LdA==", "T3m5M06ComoEsta"))
                        descripcion = lectorCO.Item(BD.DeCrypt("++VomtNkjtI3fviV6R1Xag==", "T3m5M06ComoEsta"))
                        DescripcionPadre = lectorCO.Item(BD.DeCrypt("U8+Z5x7i/vz7RjP9KUSX0g==", "T3m5M06ComoEsta"))
                        productoPadre = lectorCO.Item(BD.DeCrypt("++VomtNkjtLD3EJFcEeefw==", "T3m5M06ComoEsta"))
                        codinterno = lectorCO.Item("")

                        ' The row count is read before Add and then used as the index of the added
                        ' row.
                        fila = grid_productos.RowCount

                        Dim _screateRow = grid_productos.Rows.Add

                        grid_productos.Rows(fila).Cells(0).Value = codinterno
                        grid_productos.Rows(fila).Cells(1).Value = Unidad_venta_codbarras
                        grid_productos.Rows(fila).Cells(2).Value = DescripcionPadre
                        grid_productos.Rows(fila).Cells(3).Value = descripcion
                        grid_productos.Rows(fila).Cells(4).Value = productoPadre
                        grid_productos.Rows(fila).Cells(5).Value = codigoproductoboton
                    End While
                    lectorCO.Close()
                Else
                    ' A product that is not a pack gets a single row with empty description cells
                    ' 2 and 3.
                    Unidad_venta_codbarras = lecturaTodos.Item(BD.DeCrypt("aw22uHfG7Nd8riWMFl5LdA==", "T3m5M06ComoEsta"))
                    codinterno = lecturaTodos.Item(BD.DeCrypt("++VomtNkjtLD3EJFcEeefw==", "T3m5M06ComoEsta"))
                    productoPadre = lecturaTodos.Item(BD.DeCrypt("5lgr94sGImufdLahoRuUOQ==", "T3m5M06ComoEsta"))

                    fila = grid_productos.RowCount

                    Dim _screateRow = grid_productos.Rows.Add

                    grid_productos.Rows(fila).Cells(0).Value = codinterno
                    grid_productos.Rows(fila).Cells(1).Value = Unidad_venta_codbarras
                    grid_productos.Rows(fila).Cells(2).Value = ""
                    grid_productos.Rows(fila).Cells(3).Value = ""
                    grid_productos.Rows(fila).Cells(4).Value = productoPadre
                    grid_productos.Rows(fila).Cells(5).Value = codigoproductoboton
                End If
            Else
                Unidad_venta_codbarras = lecturaTodos.Item(BD.DeCrypt("aw22uHfG7Nd8riWMFl5LdA==", "T3m5M06ComoEsta"))
                ' Only the internal code is guarded against DBNull here. The other columns are
                ' assigned straight to String variables.
                codinterno = IIf(IsDBNull(lecturaTodos.Item(BD.DeCrypt("++VomtNkjtLD3EJFcEeefw==", "T3m5M06ComoEsta"))), "", lecturaTodos.Item(BD.DeCrypt("++VomtNkjtLD3EJFcEeefw==", "T3m5M06ComoEsta")))
                productoPadre = lecturaTodos.Item(BD.DeCrypt("5lgr94sGImufdLahoRuUOQ==", "T3m5M06ComoEsta"))

                fila = grid_productos.RowCount

                Dim _screateRow = grid_productos.Rows.Add

                grid_productos.Rows(fila).Cells(0).Value = codinterno
                grid_productos.Rows(fila).Cells(1).Value = Unidad_venta_codbarras
                grid_productos.Rows(fila).Cells(2).Value = ""
                grid_productos.Rows(fila).Cells(3).Value = ""
                grid_productos.Rows(fila).Cells(4).Value = productoPadre
                grid_productos.Rows(fila).Cells(5).Value = codigoproductoboton
            End If
        End While
        lecturaTodos.Close()
    End Sub

    ''' <summary>
    ''' Stores a screen point at the grid's top-left corner, offset by 3 and 23 pixels, and the size
    ''' of the quantity box, both from the form's current position. It then empties the grid one row
    ''' at a time and reloads every product.
    ''' </summary>
    Private Sub bt_ver_todos_Click(sender As Object, e As EventArgs) Handles bt_ver_todos.Click

        Point74 = New Point(Left + grid_productos.Left + 3, Top + grid_productos.Top + 23)
        Size74 = txt_cantidadetiquetas.Size

        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        While grid_productos.Rows.Count > 0
            grid_productos.Rows.RemoveAt(0)
        End While
        codigoproductoboton = 0
        cargartodosproductos()
    End Sub

    ''' <summary>
    ''' With a code typed in, the text is stored in TextoBoxcodigoproductoImprimir and the search is
    ''' done by Buscarproductoporcodigo. An empty box loads every product instead. In both cases the
    ''' grid is emptied first, because cargartodosproductos only appends.
    ''' </summary>
    Private Sub bt_buscar_Click(sender As Object, e As EventArgs) Handles bt_buscarcodigo.Click

        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        txt_nombreproducto.Text = ""
        If txt_codigoproducto.Text <> "" Then
            TextoBoxcodigoproductoImprimir = txt_codigoproducto.Text
            While grid_productos.Rows.Count > 0
                grid_productos.Rows.RemoveAt(0)
            End While
            Buscarproductoporcodigo()
        Else
            While grid_productos.Rows.Count > 0
                grid_productos.Rows.RemoveAt(0)
            End While
            cargartodosproductos()
        End If
    End Sub

End Class
