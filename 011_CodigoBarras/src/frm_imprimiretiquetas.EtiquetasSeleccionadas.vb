' Builds the print queue for product labels from the product grid. Pressing Enter in the quantity
' box stores the typed quantity in Cantidad_Etiquetas and then calls cargaretiquetasseleccionada,
' so the quantity must be set before that call runs. That method reads the grid_productos row at
' Indice_Grid_Producto, adds one summary row to grid_seleccion, and adds one row per label to
' grid_seleccion_2. ObtenerMonedaProducto reads one product record by ID, shows or hides
' frImprimirAPartir based on the currency, and rebuilds Etiqueta_vacia from the record's flag,
' error and supplier columns.
Partial Public Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Private OBJ_Colorear As Colorear
    ''' <summary>
    ''' Checked for substrings when a label is loaded: any value containing CODIGO (including
    ''' S/CODIGO) or NACK lets a looked-up barcode replace the grid's cell 0.
    ''' </summary>
    Private Img_prodcuto As String = ""
    Private CLS_Conexion As ConexionBD
    ''' <summary>
    ''' Row of grid_productos read by cargaretiquetasseleccionada, so it must be a valid row index
    ''' before that method runs.
    ''' </summary>
    Private Indice_Grid_Producto As Integer
    ''' <summary>
    ''' Kept as typed text, e.g. "3"; it is written as is to the summary row and converted with Val
    ''' only to count the per-label rows.
    ''' </summary>
    Private Cantidad_Etiquetas As String
    ''' <summary>
    ''' Replaced only when ObtenerMonedaProducto finds the product row; otherwise it keeps its
    ''' previous value.
    ''' </summary>
    Private Etiqueta_vacia As Etiqueta

    ''' <summary>
    ''' Set to "1" when PRIMA is "1" and to "2" for any other non-null value; a null PRIMA leaves
    ''' the previous value in place.
    ''' </summary>
    Private Imagen_Etiqueta As String

    Private Moneda_Producto As String

    Public Sub cargaretiquetasseleccionada()

        Dim Fila_grid_P As Integer = 0
        Dim Fila_grid_P2 As Integer = 0
        ' Cell 0 is the default barcode; it is replaced below only in the Img_prodcuto case.
        Dim Codigo_Barra As String = grid_productos.Rows(Indice_Grid_Producto).Cells(0).Value 'codigo de barras

        If Img_prodcuto.Contains("CODIGO") Or Img_prodcuto.Contains("S/CODIGO") Or Img_prodcuto.Contains("NACK") Then

            ' Cell 5 of the product row is converted with CLng, so a non-numeric value there
            ' throws; an empty result keeps the grid barcode.
            Dim codigodelcodigobarradirecto As String = CargarCodigosBarras(CLng(grid_productos.Rows(Indice_Grid_Producto).Cells(5).Value))

            If codigodelcodigobarradirecto.Length > 0 Then
                Codigo_Barra = codigodelcodigobarradirecto
            End If
        End If

        ' The row is written at the index RowCount had before Rows.Add, rather than at Nueva_Fila.
        Fila_grid_P = grid_seleccion.RowCount

        Dim Nueva_Fila As Integer = grid_seleccion.Rows.Add 'Añadimos Las filas en el Dt1 Para mostrarnos en el grid

        'codificavmos el numero para añadir a las bases
        grid_seleccion.Rows(Fila_grid_P).Cells(0).Value = Codigo_Barra
        grid_seleccion.Rows(Fila_grid_P).Cells(1).Value = grid_productos.Rows(Indice_Grid_Producto).Cells(1).Value
        grid_seleccion.Rows(Fila_grid_P).Cells(2).Value = grid_productos.Rows(Indice_Grid_Producto).Cells(2).Value
        grid_seleccion.Rows(Fila_grid_P).Cells(3).Value = grid_productos.Rows(Indice_Grid_Producto).Cells(3).Value
        grid_seleccion.Rows(Fila_grid_P).Cells(4).Value = grid_productos.Rows(Indice_Grid_Producto).Cells(4).Value
        ' The summary row holds the full quantity, while each row in grid_seleccion_2 below holds
        ' 1.
        grid_seleccion.Rows(Fila_grid_P).Cells(5).Value = Cantidad_Etiquetas 'Guardamos La cantidad de Etiquetas
        grid_seleccion.Rows(Fila_grid_P).Cells(6).Value = grid_productos.Rows(Indice_Grid_Producto).Cells(5).Value 'Guardamos Ultimo Stock

        'El Bucle es Para Añadir La cantidad de Etiquetas en el Grid
        For i As Double = 1 To Val(Cantidad_Etiquetas)
            ' Each pass reads the summary row just written, so every per-label row copies the same
            ' barcode, columns 1–4 and stock value.
            Fila_grid_P2 = grid_seleccion_2.RowCount

            Dim num_fila As Integer = grid_seleccion_2.Rows.Add

            'Codificamos los datos para añadirlos a el grid_producto
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(0).Value = grid_seleccion.Rows(Fila_grid_P).Cells(0).Value
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(1).Value = grid_seleccion.Rows(Fila_grid_P).Cells(1).Value
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(2).Value = grid_seleccion.Rows(Fila_grid_P).Cells(2).Value
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(3).Value = grid_seleccion.Rows(Fila_grid_P).Cells(3).Value
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(4).Value = grid_seleccion.Rows(Fila_grid_P).Cells(4).Value
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(5).Value = 1
            grid_seleccion_2.Rows(Fila_grid_P2).Cells(6).Value = grid_seleccion.Rows(Fila_grid_P).Cells(6).Value

        Next

    End Sub
    Private Sub txt_cantidadetiquetas_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_cantidadetiquetas.KeyDown

        ' Any other key is ignored, so nothing is queued until Enter is pressed.
        If e.KeyCode = Keys.Enter Then 'Filtramos Si presionan Enter

            ' This must be set before the call, because cargaretiquetasseleccionada reads only the
            ' field and not the text box.
            Cantidad_Etiquetas = txt_cantidadetiquetas.Text

            Call cargaretiquetasseleccionada()

            ' The inputs are cleared and focus returns to the product code box, ready for the next
            ' product.
            txt_cantidadetiquetas.Text = ""
            txt_nombreproducto.Text = ""
            txt_codigoproducto.Text = ""

            txt_codigoproducto.Focus()

            txt_codigoproducto.BackColor = OBJ_Colorear.ObtenerColor_Foco
            txt_cantidadetiquetas.BackColor = OBJ_Colorear.ObtenercolorTextBox

            lb_nombreproducto.Text = ""
        End If

    End Sub
    Private Sub ObtenerMonedaProducto(ByVal ID_PRODUCTO As Integer)

        ' The ID is an Integer concatenated into the SQL text; the reader stays open until
        ' DT.Close at the end.
        Dim DT As DataTableReader = CLS_Conexion.ConsultaBD_DataTableReader("select * from tbproductos where ID_PRODUCTO=" & ID_PRODUCTO & "")

        ' Only the first matching row is read; when there is none, every field keeps its previous
        ' value.
        If DT.Read Then
            Moneda_Producto = IIf(IsDBNull(DT("MONEDA_PRODUCTO")), "", DT("MONEDA_PRODUCTO"))
            ' An empty or null currency leaves frImprimirAPartir's visibility as it was.
            If Moneda_Producto.Length > 0 Then
                ' The comparison is exact and case-sensitive, so "Dolares" counts as a non-dollar
                ' currency and shows the frame.
                If Moneda_Producto = "DOLARES" Or Moneda_Producto = "DOLLAR" Or Moneda_Producto = "DOLLARS" Then
                    frImprimirAPartir.Visible = False
                Else
                    frImprimirAPartir.Visible = True
                End If
            End If

            Dim ID_PAIS_VENTA As Integer = IIf(IsDBNull(DT("ID_PAIS_VENTA")), 0, DT("ID_PAIS_VENTA"))
            Dim Prioridad_Imagen_etiqueta As String = IIf(IsDBNull(DT("PRIORIDAD_IMAGEN_ETIQUETA")), "", DT("PRIORIDAD_IMAGEN_ETIQUETA"))
            Dim PRIREFENF As Boolean = False

            ' Each flag below follows the same pattern: it is True only when the column is
            ' non-null and equals "1"; null or any other value gives False.
            If IsDBNull(DT("PRIREFEN")) = False Then
                If DT("PRIREFEN") = "1" Then
                    PRIREFENF = True
                End If
            End If
            Dim EVDENEX As Boolean = False

            If IsDBNull(DT("EVDENEX")) = False Then
                If DT("EVDENEX") = "1" Then
                    EVDENEX = True
                End If
            End If
            Dim ALTELIN As Boolean = False

            If IsDBNull(DT("ALTELIN")) = False Then
                If DT("ALTELIN") = "1" Then
                    ALTELIN = True
                End If
            End If
            Dim TORTETIA As Boolean = False

            If IsDBNull(DT("TORTETIA")) = False Then
                If DT("TORTETIA") = "1" Then
                    TORTETIA = True
                End If
            End If
            Dim EVTALIX As Boolean = False

            If IsDBNull(DT("EVTALIX")) = False Then
                If DT("EVTALIX") = "1" Then
                    EVTALIX = True
                End If
            End If
            Dim ANA As Boolean = False

            If IsDBNull(DT("ANA")) = False Then
                If DT("ANA") = "1" Then
                    ANA = True
                End If
            End If

            Dim FENVANIA As Boolean = False

            If IsDBNull(DT("FENVANIA")) = False Then
                If DT("FENVANIA") = "1" Then
                    FENVANIA = True
                End If
            End If
            Dim R_ELLAREL As Boolean = False

            If IsDBNull(DT("R_ELLAREL")) = False Then
                If DT("R_ELLAREL") = "1" Then
                    R_ELLAREL = True
                End If
            End If

            Dim IMPERIO As Boolean = False

            If IsDBNull(DT("IMPERIO")) = False Then
                If DT("IMPERIO") = "1" Then
                    IMPERIO = True
                End If
            End If

            Dim TELTAVAN As Boolean = False

            If IsDBNull(DT("TELTAVAN")) = False Then
                If DT("TELTAVAN") = "1" Then
                    TELTAVAN = True
                End If
            End If
            Dim MELRITIX As Boolean = False

            If IsDBNull(DT("MELRITIX")) = False Then
                If DT("MELRITIX") = "1" Then
                    MELRITIX = True
                End If
            End If
            Dim SUPER_BELLENEX As Boolean = False

            If IsDBNull(DT("SUPER_BELLENEX")) = False Then
                If DT("SUPER_BELLENEX") = "1" Then
                    SUPER_BELLENEX = True
                End If
            End If
            Dim GRAN_REY As Boolean = False

            If IsDBNull(DT("GRAN_REY")) = False Then
                If DT("GRAN_REY") = "1" Then
                    GRAN_REY = True
                End If
            End If

            If IsDBNull(DT("PRIMA")) = False Then
                If DT("PRIMA") = "1" Then
                    Imagen_Etiqueta = "1"
                Else
                    Imagen_Etiqueta = "2"
                End If
            End If

            Dim REINA As Boolean = False

            If IsDBNull(DT("REINA")) = False Then
                If DT("REINA") = "1" Then
                    REINA = True
                End If
            End If

            Dim BELVANOR As Boolean = False

            If IsDBNull(DT("BELVANOR")) = False Then
                If DT("BELVANOR") = "1" Then
                    BELVANOR = True
                End If
            End If

            ' Null error columns default to 0; a non-numeric value would fail the Integer
            ' conversion.
            Dim Id_ErrorCodigos As Integer = IIf(IsDBNull(DT("ERRORES")), 0, DT("ERRORES"))
            Dim Id_ErrorPrecio As Integer = IIf(IsDBNull(DT("ERROR_DESCRIPCION")), 0, DT("ERROR_DESCRIPCION"))
            Dim Id_ErrorPrecio2 As Integer = IIf(IsDBNull(DT("ERROR_PRECIO")), 0, DT("ERROR_PRECIO"))
            Dim Id_Error3 As Integer = IIf(IsDBNull(DT("ERROR3")), 0, DT("ERROR3"))
            Dim Id_Error4 As Integer = IIf(IsDBNull(DT("ERROR4")), 0, DT("ERROR4"))
            Dim Id_Error5 As Integer = IIf(IsDBNull(DT("ERROR5")), 0, DT("ERROR5"))

            Dim Id_Error6 As Integer = IIf(IsDBNull(DT("ERROR6")), 0, DT("ERROR6"))
            ' Unlike the other numeric columns, the main supplier defaults to 1 when null.
            Dim Proveedor_Principal As Integer = IIf(IsDBNull(DT("PROVEEDOR_PRINCIPALC")), 1, DT("PROVEEDOR_PRINCIPALC"))
            Dim Codigo_Proveedor As Integer = IIf(IsDBNull(DT("CODIGO_PROVEEDOR")), 0, DT("CODIGO_PROVEEDOR"))
            Dim Codigo_Proveedor_Secundario As Integer = IIf(IsDBNull(DT("CODIGO_PROVEEDOR_SECUNDARIO")), 0, DT("CODIGO_PROVEEDOR_SECUNDARIO"))
            Dim Codigo_Proveedor_Secundario2 As Integer = IIf(IsDBNull(DT("CODIGO_PROVEEDOR_SECUNDARIO2")), 0, DT("CODIGO_PROVEEDOR_SECUNDARIO2"))
            Dim Codigo_Proveedor_Secundario3 As Integer = IIf(IsDBNull(DT("CODIGO_PROVEEDOR_SECUNDARIO3")), 0, DT("CODIGO_PROVEEDOR_SECUNDARIO3"))
            ' Declared as String, so a null value becomes "0".
            Dim Id_SubRegistro As String = IIf(IsDBNull(DT("ID_SUBREGISTRO")), 0, DT("ID_SUBREGISTRO"))
            ' A null purchase-price date falls back to the current date and time.
            Dim PrecioCompra As Date = IIf(IsDBNull(DT("FECHA_PRECIO_COMPRA")), Date.Now, DT("FECHA_PRECIO_COMPRA"))

            'DATOS DEL PRODUCTO ACTUALIZADO PARA LA ETIQUETA

            Etiqueta_vacia = New Etiqueta(CStr(ID_PAIS_VENTA), Prioridad_Imagen_etiqueta, PRIREFENF, EVDENEX, ALTELIN, TORTETIA, EVTALIX, ANA, FENVANIA, R_ELLAREL, IMPERIO, TELTAVAN, MELRITIX,
                                          SUPER_BELLENEX, GRAN_REY, REINA, BELVANOR, Id_ErrorCodigos,
                                          Id_ErrorPrecio, Id_ErrorPrecio2, Id_Error3, Id_Error4, Id_Error5, Id_Error6, Proveedor_Principal, Codigo_Proveedor, Codigo_Proveedor_Secundario, Codigo_Proveedor_Secundario2,
                                          Codigo_Proveedor_Secundario3, Id_SubRegistro, PrecioCompra)

        End If

        ' The reader is closed whether or not a row was found.
        DT.Close()

    End Sub

End Class
