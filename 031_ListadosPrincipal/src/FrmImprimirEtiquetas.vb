' Windows form for choosing products, setting how many labels each one needs, and printing those
' labels either straight to a printer or through a report. Products are loaded into grid_productos
' in three ways: all of them, by name, or by code. A row click followed by a quantity confirmed
' with Enter copies that product into grid_seleccion, and clicking a row in grid_seleccion removes
' it. Each print button walks grid_seleccion once per label copy. The direct path puts the row's
' price, name and code into form fields that a PrintPage handler then reads, while the report
' paths add one row per label to the informes table and open a report viewer. The terminal's
' printer names and cut sequence are read once when the form loads and kept in fields, so every
' print path depends on that load step having run.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports UtilidadesNet


''' <summary>
''' State passes between handlers through fields. PrintPage handlers receive only the print event,
''' so the label being printed is handed over in precioProd, nombreProdPD and codBarrasProd rather
''' than as arguments.
''' </summary>
Public Class frmImprimirEtiquetas

    ''' <summary>
    ''' Reference width and height for tam.CambiarTamaño. They are first filled by
    ''' tam.ObtenerDimensiones and then replaced with the form's own size once resizing is done.
    ''' </summary>
    Dim anchoOrigen As Double
    Dim altoOrigen As Double
    ''' <summary>
    ''' Connection used for the informes table, which the report buttons empty and refill. bd is
    ''' used for every other query.
    ''' </summary>
    Dim bdInformes As ConexionNet
    Dim bd As ConexionNet
    ''' <summary>
    ''' Index of the grid_productos row last clicked, read by PasarProducto. It starts at -1,
    ''' meaning no row has been chosen yet.
    ''' </summary>
    Private filaSeleccionada As Integer = -1

    ''' <summary>
    ''' Printer names for type 'E' and type 'F', loaded in the Load handler. An empty string means
    ''' the terminal has no printer of that type, and the print paths check for that.
    ''' </summary>
    Dim ImpresoraPD As String
    Dim ImpresoraFolioPD As String
    ''' <summary>
    ''' Values for the label being printed. The button loops write them just before each print call,
    ''' and pd_PrintPD and the Dis33/Dis68 handlers read them while drawing.
    ''' </summary>
    Dim precioProd As String
    ''' <summary>
    ''' Label count that the Dis33 and Dis68 handlers use as the number of labels to lay out.
    ''' </summary>
    Dim TotalEtiquetasPD As Integer
    Dim nombreProdPD As String
    Dim codBarrasProd As String
    ''' <summary>
    ''' Pipe-separated cut codes for the terminal's type 'T' printer. When this is empty, pd_PrintPD
    ''' skips the feed lines and the cut.
    ''' </summary>
    Dim secuenciacortePD As String = ""
    ''' <summary>
    ''' Layout settings (sizes, column count, which fields to show and in bold) read by
    ''' print_Dis33_PrintPage and print_Dis68_PrintPage. They dereference it without a check, so it
    ''' must be assigned before either handler runs.
    ''' </summary>
    Private objEtiqueta As Etiqueta
    ''' <summary>
    ''' Tariff identifier. Any value above -1 makes añadirEtiqueta replace the product's base price
    ''' with that tariff's price whenever detalle_precio has one.
    ''' </summary>
    Public codTarifa As Long

    Sub New()
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' InitializeComponent has to run first, because the coloring, resizing and translation steps
    ''' below all work on controls it creates. The colorizer is keyed by the assembly name joined
    ''' with a dash to the form's full type name.
    ''' </summary>
    Sub lanzarPrincipal()
        Call InitializeComponent()
        bd = New ConexionNet(con)
        bdInformes = New ConexionNet(conexionInformes)
        col = New ColorearNet(con, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "-" & Me.GetType.ToString)
        col.ColorearFormulario(Me)
        ' Reads the reference size and scales the form from it. The form's resulting size then
        ' becomes the new reference stored in anchoOrigen/altoOrigen.
        tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen)
        anchoOrigen = Me.Width
        altoOrigen = Me.Height
        CargarIdiomasNeteleccionado()
        colorletralabel = col.Obtenercolorletra
    End Sub


    ''' <summary>
    ''' Translation runs only when the global language is not "Castellano". Otherwise the designer
    ''' texts are left as they are.
    ''' </summary>
    Private Sub CargarIdiomasNeteleccionado()
        If idioma <> "Castellano" Then

            traductor = New IdiomasNet
            Call traductor.TraducirFormulario(con, Me)

        End If
    End Sub

    ''' <summary>
    ''' Sets the group-box text colors, then caches the label printer, the sheet printer and the cut
    ''' sequence for this terminal. Every later print path reads those cached fields rather than
    ''' querying again.
    ''' </summary>
    Private Sub frmSeleccionEtiquetasTpv_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GroupBox1.ForeColor = col.Obtenercolorletra
        GroupBox2.ForeColor = col.Obtenercolorletra
        GroupBox3.ForeColor = col.Obtenercolorletra
        ImpresoraFolioPD = ObtenerImpresoraFolio()
        ImpresoraPD = ObtenerImpresora()
        secuenciacortePD = ObtenerSecuenciaCorte()
    End Sub

    ''' <summary>
    ''' Returns the printer name of the first type 'E' row joined to this terminal's
    ''' opciones_terminal entry. It returns "" when no row matches or the column is NULL. Single
    ''' quotes in Idterminal are doubled so they stay inside the SQL literal. The other selected
    ''' columns are not read.
    ''' </summary>
    Public Function ObtenerImpresora() As String
        Dim impresora = ""
        Dim dtr2 As DataTableReader = bd.ConsultaBD_DataTableReader("Select impresora, " _
                          & "      secuencia_corte, " _
                          & "       puerto, " _
                          & "       numcaracteres   " _
                          & "from impresoras inner join opciones_terminal on impresoras.terminal = opciones_terminal.terminal " _
                          & " where tipo = 'E' " _
                          & "   and opciones_terminal.identificador = '" & Replace(Idterminal, "'", "''") & "'")
        If dtr2.Read Then

            impresora = IIf(IsDBNull(dtr2("impresora")), "", dtr2("impresora"))

        End If
        dtr2.Close()


        Return impresora
    End Function
    ''' <summary>
    ''' Same query as ObtenerImpresora but filtered on tipo 'F'. The result feeds ImpresoraFolioPD,
    ''' which the multi-column Dis33/Dis68 printing uses.
    ''' </summary>
    Public Function ObtenerImpresoraFolio() As String
        Dim impresora = ""
        Dim dtr2 As DataTableReader = bd.ConsultaBD_DataTableReader("Select impresora, " _
                         & "      secuencia_corte, " _
                         & "       puerto, " _
                         & "       numcaracteres   " _
                         & "from impresoras inner join opciones_terminal on impresoras.terminal = opciones_terminal.terminal " _
                         & " where tipo = 'F' " _
                         & "   and opciones_terminal.identificador = '" & Replace(Idterminal, "'", "''") & "'")
        If dtr2.Read Then

            impresora = IIf(IsDBNull(dtr2("impresora")), "", dtr2("impresora"))

        End If
        dtr2.Close()
        Return impresora
    End Function

    ''' <summary>
    ''' Reads secuencia_corte rather than the printer name, from the first type 'T' row for this
    ''' terminal. It returns "" when nothing is configured, which turns off the cut in pd_PrintPD.
    ''' </summary>
    Public Function ObtenerSecuenciaCorte() As String
        Dim secuencia_corte = ""
        Dim dtr2 As DataTableReader = bd.ConsultaBD_DataTableReader("Select impresora, " _
                         & "      secuencia_corte, " _
                         & "       puerto, " _
                         & "       numcaracteres   " _
                         & "from impresoras inner join opciones_terminal on impresoras.terminal = opciones_terminal.terminal " _
                         & " where tipo = 'T' " _
                         & "   and opciones_terminal.identificador = '" & Replace(Idterminal, "'", "''") & "'")
        If dtr2.Read Then

            secuencia_corte = IIf(IsDBNull(dtr2("secuencia_corte")), "", dtr2("secuencia_corte"))

        End If
        dtr2.Close()
        Return secuencia_corte
    End Function
    ''' <summary>
    ''' Loads every product whose Borrar flag is False, ordered by name. The same DataTable is also
    ''' given to BindingSource1 so Filtrar_DataGridView can filter it. The aliases codigo,
    ''' codigocliente, nombre_producto and PVP must match the names of the grid columns that
    ''' PasarProducto and the filter read.
    ''' </summary>
    Sub cargartodosproductos()
        Dim sentencia As String = "SELECT Productos.Codigo as codigo, " _
            & " Productos.Codigocliente as codigocliente, " _
            & " Productos.Nombre AS nombre_producto," _
            & " Productos.Precio as PVP " _
            & " FROM Productos " _
            & " WHERE Productos.Borrar=False " _
            & " ORDER BY Productos.Nombre "
        grid_productos.DataSource = bd.ConsultaBD_DataTable(sentencia)

        BindingSource1.DataSource = grid_productos.DataSource
    End Sub

    ''' <summary>
    ''' RowIndex -1 is the header row and is ignored. For a data row, the index is remembered for
    ''' PasarProducto, the quantity frame is shown, and focus moves to the quantity box so the user
    ''' can type straight away.
    ''' </summary>
    Private Sub grid_productos_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_productos.CellClick

        If e.RowIndex > -1 Then
            fr_Cantidad.Visible = True
            filaSeleccionada = e.RowIndex
            Me.txt_cantidadetiquetas.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each key press is run through textoSoloNumeros, which replaces the typed character, so the
    ''' quantity box accepts only what that helper lets through.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_cantidadetiquetas.KeyPress
        Dim comprobaciones As New ComprobacionesNet

        e.KeyChar = comprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Enter confirms the quantity, but only when the box is not empty. The product is copied into
    ''' the selection and the frame is hidden. Non-Enter keys and an empty box leave the frame open.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_cantidadetiquetas.KeyDown
        If e.KeyCode = Keys.Enter Then
                If txt_cantidadetiquetas.Text.Length > 0 Then
                    Call PasarProducto()
                    fr_Cantidad.Visible = False

                End If

            End If
    End Sub

    Private Sub cmdPasar_Click(sender As Object, e As EventArgs) Handles cmdPasar.Click

    End Sub


    ''' <summary>
    ''' Appends one row to grid_seleccion with the clicked product's code, name, price and client
    ''' code, plus the typed quantity as text. filaSeleccionada must point at an existing
    ''' grid_productos row, so a click has to come before this. Choosing the same product twice adds
    ''' two separate rows.
    ''' </summary>
    Sub PasarProducto()
        Dim fila As Integer = grid_seleccion.Rows.Add
        grid_seleccion.Rows(fila).Cells("codigo_sel").Value = grid_productos.Rows(filaSeleccionada).Cells("codigo").Value
        grid_seleccion.Rows(fila).Cells("Nombre_sel").Value = grid_productos.Rows(filaSeleccionada).Cells("Nombre_Producto").Value
        grid_seleccion.Rows(fila).Cells("PVP_sel").Value = grid_productos.Rows(filaSeleccionada).Cells("PVP").Value
        grid_seleccion.Rows(fila).Cells("CodigoCliente_sel").Value = grid_productos.Rows(filaSeleccionada).Cells("CodigoCliente").Value
        grid_seleccion.Rows(fila).Cells("Cantidad_sel").Value = txt_cantidadetiquetas.Text
    End Sub
    ''' <summary>
    ''' An empty box shows a message. Text of one or two characters does nothing at all, and only
    ''' three or more characters clear the grid and run the name search.
    ''' </summary>
    Private Sub bt_buscarcodigo_Click(sender As Object, e As EventArgs) Handles bt_buscarcodigo.Click

        If txt_nombreproducto.Text <> "" Then
            If txt_nombreproducto.Text.Length > 2 Then
                ' Rows are removed one at a time from the top until the grid is empty, so the
                ' search results are not appended below the old rows.
                While (grid_productos.Rows.Count > 0)
                    grid_productos.Rows.RemoveAt(0)
                End While

                Buscarproductopornombre()

            End If

        Else
            MsgBox("por favor introduza el nombre del producto que desea buscar o parte del nombre")
        End If

    End Sub


    ''' <summary>
    ''' A click on any cell of a data row removes that whole row from the selection. Header clicks
    ''' (RowIndex -1) are ignored.
    ''' </summary>
    Private Sub grid_seleccion_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_seleccion.CellClick
        If e.RowIndex > -1 Then
            grid_seleccion.Rows.Remove(grid_seleccion.Rows(e.RowIndex))
        End If

    End Sub

    ''' <summary>
    ''' Direct label printing. Every selected row is printed as many times as its quantity cell
    ''' says. For example, a row with quantity 3 sends three separate print jobs, each drawing that
    ''' row's price, name and code. Nothing is printed without a type 'E' printer.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ImpresoraPD.Length > 0 Then
            Dim i, j As Integer

            With grid_seleccion
                For i = 0 To .Rows.Count - 1
                    ' The quantity cell holds the text typed in the quantity box and is converted
                    ' to Integer here. The inner loop runs zero times when that value is 0.
                    Dim cant As Integer = grid_seleccion.Rows(i).Cells("cantidad_sel").Value
                    For j = 1 To cant
                        ' These fields have to be set before ImprimirTextoPD, because pd_PrintPD
                        ' reads them while the job is printing.
                        precioProd = grid_seleccion.Rows(i).Cells("pvp_sel").Value
                        nombreProdPD = grid_seleccion.Rows(i).Cells("nombre_sel").Value
                        codBarrasProd = grid_seleccion.Rows(i).Cells("codigo_sel").Value

                        ImprimirTextoPD()

                    Next
                Next
            End With
        Else
            MsgBox("Tiene que seleccionar una impresora de etiquetas")
        End If


    End Sub
    ''' <summary>
    ''' Sends one label as its own print job to the type 'E' printer. Printer names containing
    ''' "generic", in any case, are skipped without printing or a message. StandardPrintController
    ''' prints without the progress dialog that WinForms shows by default. The paper source name and
    ''' raw kind are fixed values applied to every job.
    ''' </summary>
    Sub ImprimirTextoPD()
        If ImpresoraPD.Length > 0 Then
            If Not LCase(ImpresoraPD).Contains("generic") Then
                Dim pd As New PrintDocument
                pd.PrinterSettings.PrinterName = ImpresoraPD
                pd.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim fuente As PaperSource = New PaperSource
                fuente.SourceName = "Receipt[No feed]"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente


                ' The handler is attached to a new PrintDocument on each call, so each label gets
                ' exactly one PrintPage event.
                AddHandler pd.PrintPage, AddressOf pd_PrintPD
                pd.Print()
            End If
        Else
            MsgBox("Tiene que seleccionar una impresora de tickets", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub pd_PrintPD(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim posXPD As Single = 0
        Dim posYPD As Single = 0
        Dim letraArial As String = "Courier New"
        Dim letraArialSize As Single = 9.2
        Dim letrafecha As Single = 7.2
        Dim sf As New StringFormat()
        Dim auxPesoOVarios As String = ""

        sf.Alignment = StringAlignment.Center
        ' The font family comes from the TipoLetra setting and falls back to "Courier New". Both
        ' fonts built here use that family, at sizes 9.2 and 7.2 bold.
        letraArial = obtenerTipoLetra()
        Dim fontArial = New Font(letraArial, letraArialSize)
        Dim fontArialFecha = New Font(letraArial, letrafecha, FontStyle.Bold)

        posXPD = e.PageSettings.PrintableArea.Width / 2
        posYPD += 20

        e.Graphics.DrawString("Precio = " & precioProd, fontArialFecha, Brushes.Black, posXPD, posYPD, sf)

        Dim pfc As New System.Drawing.Text.PrivateFontCollection()
        ' The font file must exist in the application's startup folder. Families(0) is the only
        ' family this collection loads, and it is used at size 35 for the code line.
        pfc.AddFontFile(System.Windows.Forms.Application.StartupPath & "\c39hrp24dhtt.ttf")
        ' Familia de fuentes usada. 
        Dim ff As System.Drawing.FontFamily = pfc.Families(0)
        Dim textFont As New Font(ff, 35)

        posXPD = e.PageSettings.PrintableArea.Width / 2
        posYPD += 10
        Dim auxCadenaBarras As String
        ' Codes shorter than three characters are padded with leading zeros before being wrapped
        ' in asterisks. For example, "7" is drawn as "*007*".
        auxCadenaBarras = AñadirCerosAcodBarras(codBarrasProd)
        e.Graphics.DrawString("*" & auxCadenaBarras & "*", textFont, Brushes.Black, posXPD, posYPD, sf)
        posYPD += 50
        e.Graphics.DrawString(nombreProdPD, fontArialFecha, Brushes.Black, posXPD, posYPD, sf)


        ' The eight blank lines push the drawn area further down before the cut codes are sent.
        ' The loop counts i from 1 to 8, and only the eighth line draws ". " instead of a space.
        If secuenciacortePD.Length > 0 Then 'Si esta definido el corte se hace
            Dim i = 1

            Do While i <= 8

                If i = 8 Then
                    auxPesoOVarios = ". " & vbCrLf
                Else
                    auxPesoOVarios = " " & vbCrLf
                End If


                posYPD += 10
                e.Graphics.DrawString(auxPesoOVarios, fontArialFecha, Brushes.Black, posXPD, posYPD)
                i = i + 1
            Loop
            ' The cut is sent as a raw string from inside the page handler, using the printer name
            ' and the cached sequence. The port argument is passed empty.
            CortarTicket(ImpresoraPD, secuenciacortePD, "")

        End If

        ' The fonts and the private font collection are created on every page, so they are
        ' disposed here to release their GDI resources each time.
        textFont.Dispose()
        pfc.Dispose()
        fontArial.Dispose()
        fontArialFecha.Dispose()


    End Sub

    ''' <summary>
    ''' Turns a pipe-separated list of decimal codes into characters and writes them raw to the
    ''' named printer. Up to five fields are used: fields that are missing become "", Val gives 0
    ''' for them, and they are sent as Chr(0). For example, "27|105" sends Chr(27), Chr(105) and
    ''' then three Chr(0). Fields after the fifth are ignored.
    ''' </summary>
    Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim aux1 = ""
        Dim aux2 = ""
        Dim aux3 = ""
        Dim aux4 = ""
        Dim aux5 = ""
        ' The string is split once per check to test how many fields exist before indexing. UBound
        ' of the split array is the index of the last field.
        If UBound(Split(secuencia, "|"), 1) >= 0 Then
            aux1 = Split(secuencia, "|")(0)

        End If
        If UBound(Split(secuencia, "|"), 1) >= 1 Then
            aux2 = Split(secuencia, "|")(1)

        End If
        If UBound(Split(secuencia, "|"), 1) >= 2 Then
            aux3 = Split(secuencia, "|")(2)

        End If

        If UBound(Split(secuencia, "|"), 1) >= 3 Then
            aux4 = Split(secuencia, "|")(3)

        End If

        If UBound(Split(secuencia, "|"), 1) >= 4 Then
            aux5 = Split(secuencia, "|")(4)

        End If
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(Val(aux1)) & Chr(Val(aux2)) & Chr(Val(aux3)) & Chr(Val(aux4)) & Chr(Val(aux5)))
    End Sub

    ''' <summary>
    ''' Reads the font family name from relaciones_Fijas under the key 'TipoLetra'. It returns
    ''' "Courier New" when there is no row or the value is NULL.
    ''' </summary>
    Private Function obtenerTipoLetra() As String
        Dim tlet As String = "Courier New"
        Dim sentencia As String = "select datoA from relaciones_Fijas where indice='TipoLetra'"
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(sentencia)

        If dtr.Read Then
            If Not IsDBNull(dtr("datoA")) Then tlet = dtr("datoA")
        End If
        dtr.Close()
        Return tlet
    End Function

    ''' <summary>
    ''' Pads the code on the left with zeros up to three characters. The loop runs from the code's
    ''' length up to 2, so it adds one zero per missing character: "5" gives "005", "42" gives
    ''' "042", "" gives "000", and codes of three or more characters come back unchanged.
    ''' </summary>
    Public Function AñadirCerosAcodBarras(ByVal codigo As String) As String
        Dim codigoDinfo As String = codigo
        Dim i As Integer
        Dim longProd As Integer = Len(codigo)
        For i = longProd To 2
            codigoDinfo = "0" & codigoDinfo
        Next

        Return codigoDinfo
    End Function

    ''' <summary>
    ''' Report printing for Button2 and Button5. It empties informes, adds one row per label copy,
    ''' and opens the r01270 report. The counter contadordis goes 1, 2, 3, 1, 2, 3 across every
    ''' label copy and is passed to añadirEtiqueta. Nothing happens when the selection is empty.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click, Button5.Click
        Dim i, j As Integer
        Dim contadordis As Integer = 1

        If grid_seleccion.Rows.Count > 0 Then

            ' informes is cleared first so the report shows only the labels of this run.
            bdInformes.GrabacionBD("delete from informes")

            With grid_seleccion
                For i = 0 To .Rows.Count - 1
                    Dim cant As Integer = grid_seleccion.Rows(i).Cells("cantidad_sel").Value
                    For j = 1 To cant
                        If contadordis > 3 Then
                            contadordis = 1
                        End If
                        precioProd = grid_seleccion.Rows(i).Cells("pvp_sel").Value
                        nombreProdPD = grid_seleccion.Rows(i).Cells("nombre_sel").Value
                        codBarrasProd = grid_seleccion.Rows(i).Cells("codigo_sel").Value
                        ' The product code goes in as the value to look up and the client code as
                        ' the text to print. The name is taken from the selection row and was
                        ' already copied into nombreProdPD.
                        añadirEtiqueta(grid_seleccion.Rows(i).Cells("codigo_sel").Value, nombreProdPD, grid_seleccion.Rows(i).Cells("codigocliente_sel").Value, contadordis)
                        contadordis += 1
                    Next
                Next
            End With

            ' The viewer is opened once, after every row has been written to informes.
            MostrarReport("Etiquetas.r01270.rdlc")

        End If

    End Sub


    ''' <summary>
    ''' Sends the multi-column layout as a single job to the type 'F' printer. It follows the same
    ''' skip rule for "generic" names and uses the same fixed paper source as ImprimirTextoPD.
    ''' </summary>
    Sub ImprimirTextoPD_Dis33()
        If ImpresoraFolioPD.Length > 0 Then
            If Not LCase(ImpresoraFolioPD).Contains("generic") Then
                Dim pd As New PrintDocument
                pd.PrinterSettings.PrinterName = ImpresoraFolioPD
                pd.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim fuente As PaperSource = New PaperSource
                fuente.SourceName = "Receipt[No feed]"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente


                AddHandler pd.PrintPage, AddressOf print_Dis33_PrintPage

                pd.Print()
            End If
        Else
            MsgBox("Tiene que seleccionar una impresora de tickets", MsgBoxStyle.Information)
        End If
    End Sub
    'barìable1 => codigo
    'barìable2 => nombre
    'coordenada A => x
    'coordenada B => Y
    Private Sub print_Dis33_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim anchoetiqueta As Integer
        Dim separaciHor As Integer
        Dim separaciVer As Integer
        Dim margenIzquierdaVar As Integer
        Dim margenDerecha As Integer
        Dim altoEtiqueta As Integer
        Dim anchoPapel As Integer
        Dim numColumnas As Integer
        Dim coorX As Single = 0
        Dim coorXCod As Integer = 0
        Dim coorXEsp As Integer = 0
        Dim coorXPvp As Integer = 0
        Dim coorXTyc As Integer = 0
        Dim tyc As String
        Dim limite As Integer = 0
        Dim coorY As Single

        Dim tamFuente As Single = 10 'variable que almacena el tamaño de fuente => v1
        Dim tamFuenteCod As Single = 25 'variable que almacena el tamaño de fuente => v1
        'Establecemos el tipo de fuente de texto que va a tener
        Dim j As Integer
        Dim i As Integer
        Dim columnaActual As Integer = 1

        columnaActual = 1
        ' Every objEtiqueta dimension is multiplied by 3.78 and stored in an Integer, so it is
        ' rounded. For example, D = 30 gives 113.4, stored as 113.
        anchoetiqueta = objEtiqueta.D * 3.78
        margenIzquierdaVar = objEtiqueta.A * 3.78
        altoEtiqueta = objEtiqueta.C * 3.78
        separaciHor = objEtiqueta.F * 3.78
        separaciVer = objEtiqueta.B * 3.78
        margenDerecha = objEtiqueta.E * 3.78
        anchoPapel = objEtiqueta.Anchopapel * 3.78
        numColumnas = objEtiqueta.Columnas
        ' auxEspacio is computed from the unscaled values and later limits the name length to
        ' auxEspacio - 5 characters. For example, Anchopapel 100, A 5, B 3 and 3 columns give (100
        ' - 5 - 6) / 3 / 2 = 14.83, stored as 15, so names are cut to 10 characters. Strings.Left
        ' needs a length of zero or more, so auxEspacio has to be at least 5.
        Dim auxEspacio As Integer = (objEtiqueta.Anchopapel - objEtiqueta.A - ((numColumnas - 1) * objEtiqueta.B)) / numColumnas / 2
        ' This gives the horizontal step between columns before the fixed extras are added. With
        ' scaled paper 378, margin 19, label 113, gap 11 and 3 columns: (378 - 19 - 113 - 2 × 11)
        ' / 3 = 74.67. Each next column then starts 74.67 + 10 + 11 = 95.67 further right.
        Dim calculoAnchoEtiquetas = ((anchoPapel - margenIzquierdaVar - anchoetiqueta) - ((numColumnas - 1) * separaciVer)) / numColumnas
        ' The computed width picks the font sizes. Below 150 the sizes are 8 and 25, from 150 to
        ' 300 they are 10 and 35, and above 300 they are 12 and 40 and names get 10 fewer
        ' characters. The 74.67 example falls in the smallest tier.
        If calculoAnchoEtiquetas >= 150 Then
            coorY += altoEtiqueta
            tamFuente = "10"
            tamFuenteCod = "35"

        Else
            If calculoAnchoEtiquetas < 150 Then
                coorY += altoEtiqueta
                tamFuente = "8"
                tamFuenteCod = "25"
            End If
        End If
        If calculoAnchoEtiquetas > 300 Then
            coorY += altoEtiqueta
            tamFuente = "12"
            tamFuenteCod = "40"
            auxEspacio = auxEspacio - 10

        End If


        'Creamos una fuente para el codigo de barras
        Dim fuente As Font = New Font("console", tamFuente, FontStyle.Regular)
        Dim fuentePVP As Font = New Font("console", tamFuente - 2, FontStyle.Regular)
        Dim fuenteTC As Font = New Font("console", tamFuente - 2, FontStyle.Bold)
        Dim fuenteB As Font = New Font("console", tamFuente, FontStyle.Bold)
        ' Crear una fuente para imprimir el String. 
        Dim textFont As New Font("c39hrp24dhtt", tamFuenteCod, FontStyle.Regular)
        Dim textFontBold As New Font("c39hrp24dhtt", tamFuenteCod, FontStyle.Bold)
        ' Calcular la altura de cada línea impresa.

        coorY = fuente.GetHeight(e.Graphics)
        Dim auxCodInfo As String = ""
        Dim aux As String = ""
        Dim auxTC As String = ""
        Dim auxCodBarras As String = ""

        Dim etiquetaActual As Integer = 0

        Dim totalEtiquetas As Integer = TotalEtiquetasPD
        ' Since columnaActual is 1, this equals TotalEtiquetasPD, and it is both the number of
        ' label positions and the loop limit.
        Dim etiquetasImprimir As Integer = totalEtiquetas + columnaActual - 1

        limite = etiquetasImprimir
        coorXEsp = 0
        coorXCod = 0
        coorXPvp = 0
        coorXTyc = 0


        i = 0
        ' Each pass draws one row of labels. The loop ends when the price counter reaches the
        ' limit. When prices are hidden, that counter rises by one per row instead, so the loop
        ' then runs as many rows as there are labels.
        While coorXPvp < limite
            Dim x2 As Integer = 0
            Dim sf As New StringFormat()
            sf.LineAlignment = StringAlignment.Center
            coorX = 0 + margenIzquierdaVar
            x2 = i
            For j = 1 To numColumnas 'Coorx siempre se pasa un margen para imprimir mejor.
                If i < etiquetasImprimir Then
                    ' With columnaActual fixed at 1, etiquetaActual equals i and is never negative
                    ' here, so the current product's name is used for every position.
                    etiquetaActual = i - columnaActual + 1
                    If etiquetaActual < 0 Then 'esto es por ejemplo si es una impresora de 4 columnas y no hay producto
                        aux = ""
                    Else
                        aux = nombreProdPD
                    End If
                    If coorXEsp < etiquetasImprimir Then
                        If objEtiqueta.Nombre Then
                            aux = Strings.Left(aux, auxEspacio - 5)
                            If objEtiqueta.Nombre_negrita Then
                                e.Graphics.DrawString(aux, fuenteB, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(aux, fuente, Brushes.Black, coorX, coorY)
                            End If


                            ' The next column starts one computed label width, plus 10, plus the
                            ' scaled column gap, to the right. coorXEsp counts the names drawn, so
                            ' a band stops at the label limit even in the middle of a row.
                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXEsp += 1
                        End If


                    End If
                End If
                i = i + 1
            Next
            ' i goes back to the first label of this row, so the barcode band covers the same
            ' label positions as the name band.
            i = x2

            coorY += 20

            ' The barcode band starts 10 units further right than the other bands.
            coorX = 10 + margenIzquierdaVar

            If objEtiqueta.Codigobarras Then 'recorremos las 3 columnas
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then
                        etiquetaActual = i - columnaActual + 1
                        If etiquetaActual < 0 Then
                            auxCodBarras = ""
                        Else
                            auxCodBarras = codBarrasProd
                        End If
                        If coorXCod < etiquetasImprimir Then
                            If objEtiqueta.Codigobarras_negrita Then
                                e.Graphics.DrawString(auxCodBarras, textFontBold, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(auxCodBarras, textFont, Brushes.Black, coorX, coorY)
                            End If


                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXCod += 1
                        End If

                    End If
                    i = i + 1
                Next
            End If

            i = x2

            ' The drop after the barcode band is 35 when the barcode font size is 15 and 50
            ' otherwise. In this handler the width tiers always set 25, 35 or 40, so the drop is
            ' 50.
            If tamFuenteCod = 15 Then
                coorY += 35
                coorX = 0 + margenIzquierdaVar
            Else
                coorY += 50
                coorX = 0 + margenIzquierdaVar
            End If

            If objEtiqueta.Pvp Then
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then

                        etiquetaActual = i - columnaActual + 1

                        If etiquetaActual < 0 Then
                            auxCodInfo = ""
                        Else
                            auxCodInfo = precioProd
                        End If

                        ' The price is drawn as "Precio= " followed by the value. The bold font is
                        ' used when Pvp_negrita is set, and also for positions whose
                        ' etiquetaActual is negative.
                        If coorXPvp < etiquetasImprimir Then
                            If objEtiqueta.Pvp_negrita Then
                                If etiquetaActual < 0 Then
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                Else
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                End If

                            Else
                                If etiquetaActual < 0 Then
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                Else
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuente, Brushes.Black, coorX, coorY)
                                End If


                            End If
                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXPvp += 1
                        End If

                    End If
                    i = i + 1
                Next
            Else
                ' This keeps the outer loop moving toward its limit when the price band is turned
                ' off.
                coorXPvp = coorXPvp + 1
            End If
            i = x2


            coorY += 20
            coorX = 0 + margenIzquierdaVar
            ' The size and colour values are set to "" in both branches, so this band prints only
            ' the labels "Talla= " and/or " Color= ", and only for the flags that are on. It is
            ' bold when either bold flag is set.
            If objEtiqueta.Talla Or objEtiqueta.Color Then 'recorremos las 3 columnas
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then

                        etiquetaActual = i - columnaActual + 1
                        If etiquetaActual < 0 Then
                            auxCodInfo = ""
                            auxTC = ""
                        Else
                            auxCodInfo = ""
                            auxTC = ""
                        End If
                        If objEtiqueta.Talla Then
                            If etiquetaActual < 0 Then
                                tyc = ""
                            Else
                                tyc = "Talla= " & auxCodInfo

                            End If

                        Else
                            tyc = ""
                        End If
                        If objEtiqueta.Color Then
                            If etiquetaActual < 0 Then
                                tyc = ""
                            Else

                                tyc = tyc & " Color= " & auxTC

                            End If

                        Else
                            tyc = tyc
                        End If

                        If coorXTyc < etiquetasImprimir Then
                            If objEtiqueta.Talla_negrita Or objEtiqueta.Color_negrita Then
                                e.Graphics.DrawString(tyc, fuenteTC, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(tyc, fuentePVP, Brushes.Black, coorX, coorY)
                            End If


                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXTyc += 1
                        End If

                    End If
                    i = i + 1
                Next
            End If

            ' The next row starts below the size/colour band, plus 20, plus the scaled label
            ' height, plus the scaled E value. i then moves forward by one full row of columns.
            coorY = coorY + 20 + altoEtiqueta + margenDerecha
            i = x2 + numColumnas
            j = 1


        End While

        ' All rows are placed on this single page, so no further PrintPage event is requested.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Adds one report row to informes for a single label copy. The product code is padded on the
    ''' left with zeros to 13 characters: for example "457" becomes "0000000000457". Empty codes and
    ''' codes of 13 or more characters are left unchanged. The price comes from productos, may be
    ''' replaced by the tariff price, and is formatted with two decimals. The shop name and symbol
    ''' are taken from the first Opciones row.
    ''' </summary>
    Public Sub añadirEtiqueta(aux As String, NombreProducto As String, codigo As String, col As Integer)
        'calculamos el código que tiene el producto
        Select Case Len(aux)
            Case 1
                aux = "000000000000" & aux
            Case 2
                aux = "00000000000" & aux
            Case 3
                aux = "0000000000" & aux
            Case 4
                aux = "000000000" & aux
            Case 5
                aux = "00000000" & aux
            Case 6
                aux = "0000000" & aux
            Case 7
                aux = "000000" & aux
            Case 8
                aux = "00000" & aux
            Case 9
                aux = "0000" & aux
            Case 10
                aux = "000" & aux
            Case 11
                aux = "00" & aux
            Case 12
                aux = "0" & aux
        End Select

        Dim sentencia As String = ""
        Dim dtr As DataTableReader
        Dim tabla As New DataTable
        ' Filling the table loads informes' columns, which NewRow needs, along with its existing
        ' rows. The command builder creates the INSERT that Update uses. Passing True to
        ' GetInsertCommand makes its parameter names follow the column names.
        Dim DA2 As New OleDbDataAdapter("Select * from informes", conexionInformes)
        Dim cb2 As New OleDb.OleDbCommandBuilder(DA2)
        DA2.InsertCommand = cb2.GetInsertCommand(True)
        DA2.Fill(tabla)

        'Comenzamos a añadir la fila
        sentencia = "select * from informes"
        Dim row As DataRow = tabla.NewRow()
        ' texto1 holds the code parameter (the client code when called from the report buttons)
        ' wrapped in asterisks, and texto2 holds the product name.
        row("texto1") = "*" & codigo & "*"
        row("texto2") = NombreProducto
        ' The padded code goes into the query without quotes, so it is compared as a number
        ' against codigo. Products flagged as deleted are excluded. When there is no match,
        ' numerico1 stays unset.
        sentencia = "select * from productos where borrar=false and codigo=" & aux
        dtr = bd.ConsultaBD_DataTableReader(sentencia)
        If dtr.Read Then
            row("numerico1") = FormatNumber(CDbl(dtr("precio")), 2)


            ' The tariff lookup runs only when codTarifa is above -1. Passing the padded string to
            ' the Long parameter drops the leading zeros ("0000000000457" becomes 457). A result
            ' of -1 means no tariff price exists, and then the base price is kept.
            If codTarifa > -1 Then

                Dim precioTarifa As Double = obtenerPrecioSegunTarifaXCod(aux)
                If precioTarifa <> -1 Then
                    row("numerico1") = FormatNumber(precioTarifa, 2)


                End If


            End If

        End If

        dtr.Close()
        dtr = bd.ConsultaBD_DataTableReader("Select * from Opciones")
        If dtr.Read Then

            row("texto20") = dtr("nombre")
            row("texto21") = dtr("simbolo")

        End If
        dtr.Close()

        ' Update sends only the one new row as an INSERT, because the rows loaded by Fill are
        ' unchanged.
        tabla.Rows.Add(row)
        DA2.Update(tabla)

    End Sub

    ''' <summary>
    ''' Returns the price for this product under tariff codTarifa from detalle_precio. It returns -1
    ''' when there is no row, and callers treat that value as meaning no tariff price.
    ''' </summary>
    Public Function obtenerPrecioSegunTarifaXCod(cod As Long) As Double
        Dim precio As Double = -1
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader("select precio from detalle_precio" _
                                         & " where identificador = " & codTarifa _
                                         & " and producto = " & cod)
        If dtr.Read Then
            precio = dtr("precio")
        End If
        dtr.Close()
        Return precio
    End Function

    ''' <summary>
    ''' Opens a viewer form without blocking, showing the named embedded report with external images
    ''' enabled. The button handlers fill informes before calling this.
    ''' </summary>
    Private Sub MostrarReport(ByVal rpt As String)
        Dim frmVisor As New frmGrafico
        frmVisor.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
        frmVisor.ReportViewer1.LocalReport.EnableExternalImages = True

        frmVisor.Show()

    End Sub

    Private Sub bt_salir_imprimir_Click(sender As Object, e As EventArgs) Handles bt_salir_imprimir.Click
        Me.Close()
    End Sub

    Private Sub frmSeleccionEtiquetasTpv_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub txt_codigoproducto_TextChanged(sender As Object, e As EventArgs) Handles txt_codigoproducto.TextChanged

    End Sub

    ''' <summary>
    ''' Holds the product table for filtering. It is assigned by cargartodosproductos, so until then
    ''' its DataSource is Nothing and Filtrar_DataGridView returns 0.
    ''' </summary>
    Dim BindingSource1 As New BindingSource

    ''' <summary>
    ''' Filters the loaded products in memory and returns how many rows remain. "NOMBRE" is a prefix
    ''' match on nombre_producto using the '*' wildcard: for example "lec" keeps names starting with
    ''' "lec". "CODIGO" is an exact match on the client code. Any other field, or an empty value,
    ''' sets an empty filter and shows every row. The field name is matched case-insensitively, and
    ''' errors return 0.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal campo As String, ByVal valor As String) As Integer

        If BindingSource1.DataSource Is Nothing Then
            Return 0
        End If

        Try
            Dim FiltroLike As String = String.Empty

            Select Case UCase(campo)
                Case "NOMBRE"
                    If valor <> "" Then
                        FiltroLike = "[nombre_producto]" & " like '" & Replace(valor, "'", "''") & "*'"
                    End If
                Case "CODIGO"
                    If valor <> "" Then
                        FiltroLike = "[CODIGOCLIENTE]" & " = '" & Replace(valor, "'", "''") & "'"
                    End If

                Case Else

            End Select

            BindingSource1.Filter = FiltroLike
            ' The grid is pointed back at the underlying table, so what it displays is the table
            ' itself and not the filtered binding source.
            grid_productos.DataSource = BindingSource1.DataSource
            Return BindingSource1.Count

        Catch ex As Exception
            Return 0


        End Try

    End Function

    ''' <summary>
    ''' Shared by the quantity and code boxes. sender is used late-bound, so both boxes get the
    ''' normal background back when they lose focus.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_LostFocus(sender As Object, e As EventArgs) Handles txt_cantidadetiquetas.LostFocus, txt_codigoproducto.LostFocus
        sender.BackColor = col.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' When either box gains focus it gets the focus colour and all its text is selected, so typing
    ''' replaces the previous value.
    ''' </summary>
    Private Sub txt_cantidadetiquetas_GotFocus(sender As Object, e As EventArgs) Handles txt_cantidadetiquetas.GotFocus, txt_codigoproducto.GotFocus
        sender.BackColor = col.ObtenerColor_Foco()
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Looks for an exact match on either the barcode or the client code and appends each match to
    ''' grid_productos. It has no Borrar condition, so products of any Borrar value are listed. The
    ''' fourth cell of each row is set to "". A NULL in any of the three text columns read here
    ''' would fail when assigned to a String.
    ''' </summary>
    Sub Buscarproductoporcodigo()

        Dim codigocliente As String
        Dim nombre As String
        Dim pvp As String


        Dim sentencia0 As String = " SELECT Productos.Codigo AS codigo, " _
            & " Productos.Codigocliente As codigocliente," _
            & " Productos.Nombre As nombreproducto, " _
            & " Productos.CodigoBarras As codigobarras, " _
            & " Productos.Precio As precio," _
            & " Productos.Borrar " _
            & " From Productos " _
            & " Where " _
            & " (((Productos.CodigoBarras) = '" & Replace(txt_codigoproducto.Text, "'", "''") & "'))" _
            & "or(((Productos.CodigoCliente) = '" & Replace(txt_codigoproducto.Text, "'", "''") & "')) "
        Dim idfila As Integer
        Dim dtrp As DataTableReader = bd.ConsultaBD_DataTableReader(sentencia0)

        While dtrp.Read
            codigocliente = dtrp("codigocliente")
            nombre = dtrp("nombreproducto")
            pvp = dtrp("precio")

            idfila = grid_productos.RowCount
            grid_productos.Rows.Add()
            grid_productos.Rows(idfila).Cells("codigocliente").Value = codigocliente
            grid_productos.Rows(idfila).Cells("nombre_producto").Value = nombre
            grid_productos.Rows(idfila).Cells("codigo").Value = dtrp("codigo")
            grid_productos.Rows(idfila).Cells(3).Value = ""
            grid_productos.Rows(idfila).Cells("pvp").Value = pvp
        End While
        dtrp.Close()

    End Sub

    ''' <summary>
    ''' Substring search: the name text goes inside '%…%', with single quotes doubled. Every match
    ''' is appended as an unbound row laid out the same way as the code search.
    ''' </summary>
    Sub Buscarproductopornombre()

        Dim codigocliente As String
        Dim nombre As String
        Dim pvp As String


        Dim sentencia0 As String = " SELECT Productos.Codigo AS codigo, " _
            & " Productos.Codigocliente As codigocliente," _
            & " Productos.Nombre As nombreproducto, " _
            & " Productos.CodigoBarras As codigobarras, " _
            & " Productos.Precio As precio," _
            & " Productos.Borrar " _
            & " From Productos " _
            & " Where " _
            & " Productos.Nombre " & " LIKE '%" & Replace(txt_nombreproducto.Text, "'", "''") & "%'"
        Dim idfila As Integer
        Dim dtrp As DataTableReader = bd.ConsultaBD_DataTableReader(sentencia0)

        ' The grid is unbound before rows are added by hand, because a DataGridView bound to a
        ' data source does not accept Rows.Add.
        grid_productos.DataSource = Nothing
        While dtrp.Read
            codigocliente = dtrp("codigocliente")
            nombre = dtrp("nombreproducto")
            pvp = dtrp("precio")

            idfila = grid_productos.RowCount
            grid_productos.Rows.Add()
            grid_productos.Rows(idfila).Cells("codigocliente").Value = codigocliente
            grid_productos.Rows(idfila).Cells("nombre_producto").Value = nombre
            grid_productos.Rows(idfila).Cells("codigo").Value = dtrp("codigo")
            grid_productos.Rows(idfila).Cells(3).Value = ""
            grid_productos.Rows(idfila).Cells("pvp").Value = pvp
        End While
        dtrp.Close()

    End Sub

    ''' <summary>
    ''' Unlike bt_buscarcodigo_Click, this runs the name search for any text that is not empty,
    ''' including one- or two-character input.
    ''' </summary>
    Private Sub bt_buscarnombre_Click(sender As System.Object, e As System.EventArgs) Handles bt_buscarnombre.Click
        If txt_nombreproducto.Text.Length > 0 Then
            While (grid_productos.Rows.Count > 0)
                grid_productos.Rows.RemoveAt(0)
            End While
            Buscarproductopornombre()
        Else
            MsgBox("por favor introduza el código del producto que desea buscar")
        End If
    End Sub

    ''' <summary>
    ''' Shows the grid and its title, clears any rows added by a search, and reloads every product
    ''' that is not deleted.
    ''' </summary>
    Private Sub bt_ver_todos_Click(sender As System.Object, e As System.EventArgs) Handles bt_ver_todos.Click
        grid_productos.Visible = True
        lb_titulogrid.Visible = True
        While (grid_productos.Rows.Count > 0)
            grid_productos.Rows.RemoveAt(0)
        End While
        Call cargartodosproductos()
    End Sub

    ''' <summary>
    ''' Same as Button2_Click, except the counter passed to añadirEtiqueta goes 1 to 4 and the
    ''' r01282 report is opened.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i, j As Integer
        Dim contadordis As Integer = 1

        If grid_seleccion.Rows.Count > 0 Then

            bdInformes.GrabacionBD("delete from informes")

            With grid_seleccion
                For i = 0 To .Rows.Count - 1
                    Dim cant As Integer = grid_seleccion.Rows(i).Cells("cantidad_sel").Value
                    For j = 1 To cant
                        If contadordis > 4 Then
                            contadordis = 1
                        End If
                        precioProd = grid_seleccion.Rows(i).Cells("pvp_sel").Value
                        nombreProdPD = grid_seleccion.Rows(i).Cells("nombre_sel").Value
                        codBarrasProd = grid_seleccion.Rows(i).Cells("codigo_sel").Value
                        añadirEtiqueta(grid_seleccion.Rows(i).Cells("codigo_sel").Value, nombreProdPD, grid_seleccion.Rows(i).Cells("codigocliente_sel").Value, contadordis)
                        contadordis += 1
                    Next
                Next
            End With

            MostrarReport("Etiquetas.r01282.rdlc")

        End If
    End Sub
    ''' <summary>
    ''' Same as ImprimirTextoPD_Dis33 on the type 'F' printer, but attaches the Dis68 page handler.
    ''' </summary>
    Sub ImprimirTextoPD_Dis68()
        If ImpresoraFolioPD.Length > 0 Then
            If Not LCase(ImpresoraFolioPD).Contains("generic") Then
                Dim pd As New PrintDocument
                pd.PrinterSettings.PrinterName = ImpresoraFolioPD
                pd.PrintController = New System.Drawing.Printing.StandardPrintController
                Dim fuente As PaperSource = New PaperSource
                fuente.SourceName = "Receipt[No feed]"
                fuente.RawKind = 276
                pd.DefaultPageSettings.PaperSource = fuente


                AddHandler pd.PrintPage, AddressOf print_Dis68_PrintPage

                pd.Print()
            End If
        Else
            MsgBox("Tiene que seleccionar una impresora de tickets", MsgBoxStyle.Information)
        End If
    End Sub


    'barìable1 => codigo
    'barìable2 => nombre
    'coordenada A => x
    'coordenada B => Y
    Private Sub print_Dis68_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim anchoetiqueta As Integer
        Dim separaciHor As Integer
        Dim separaciVer As Integer
        Dim margenIzquierdaVar As Integer
        Dim margenDerecha As Integer
        Dim altoEtiqueta As Integer
        Dim anchoPapel As Integer
        Dim numColumnas As Integer
        Dim coorX As Single = 0
        Dim coorXCod As Integer = 0
        Dim coorXEsp As Integer = 0
        Dim coorXPvp As Integer = 0
        Dim coorXTyc As Integer = 0
        Dim tyc As String
        Dim limite As Integer = 0
        Dim coorY As Single

        Dim tamFuente As Single = 8 'variable que almacena el tamaño de fuente => v1
        Dim tamFuenteCod As Single = 15 'variable que almacena el tamaño de fuente => v1
        'Establecemos el tipo de fuente de texto que va a tener
        Dim j As Integer
        Dim i As Integer
        Dim columnaActual As Integer = 1

        columnaActual = 1
        anchoetiqueta = objEtiqueta.D * 3.78
        margenIzquierdaVar = objEtiqueta.A * 3.78
        altoEtiqueta = objEtiqueta.C * 3.78
        separaciHor = objEtiqueta.F * 3.78
        separaciVer = objEtiqueta.B * 3.78
        margenDerecha = objEtiqueta.E * 3.78
        anchoPapel = objEtiqueta.Anchopapel * 3.78
        numColumnas = objEtiqueta.Columnas
        ' Same calculation as in the Dis33 handler: it limits names to auxEspacio - 5 characters
        ' and needs auxEspacio to be at least 5.
        Dim auxEspacio As Integer = (objEtiqueta.Anchopapel - objEtiqueta.A - ((numColumnas - 1) * objEtiqueta.B)) / numColumnas / 2
        Dim calculoAnchoEtiquetas = ((anchoPapel - margenIzquierdaVar - anchoetiqueta) - ((numColumnas - 1) * separaciVer)) / numColumnas
        If calculoAnchoEtiquetas >= 150 Then
            coorY += altoEtiqueta

        Else
            If calculoAnchoEtiquetas < 150 Then
                coorY += altoEtiqueta
            End If
        End If
        If calculoAnchoEtiquetas > 300 Then
            coorY += altoEtiqueta
            auxEspacio = auxEspacio - 10

        End If
        'Creamos una fuente para el codigo de barras
        Dim fuente As Font = New Font("console", tamFuente, FontStyle.Regular)
        Dim fuentePVP As Font = New Font("console", tamFuente - 2, FontStyle.Regular)
        Dim fuenteTC As Font = New Font("console", tamFuente - 2, FontStyle.Bold)
        Dim fuenteB As Font = New Font("console", tamFuente, FontStyle.Bold)
        ' Crear una fuente para imprimir el String. 
        Dim textFont As New Font("c39hrp24dhtt", tamFuenteCod, FontStyle.Regular)
        Dim textFontBold As New Font("c39hrp24dhtt", tamFuenteCod, FontStyle.Bold)
        ' Calcular la altura de cada línea impresa.

        coorY = fuente.GetHeight(e.Graphics)
        Dim auxCodInfo As String = ""
        Dim aux As String = ""
        Dim auxTC As String = ""
        Dim auxCodBarras As String = ""

        Dim etiquetaActual As Integer = 0

        Dim totalEtiquetas As Integer = TotalEtiquetasPD
        Dim etiquetasImprimir As Integer = totalEtiquetas + columnaActual - 1

        limite = etiquetasImprimir
        coorXEsp = 0
        coorXCod = 0
        coorXPvp = 0
        coorXTyc = 0


        i = 0
        ' One pass per row of columns, ending when the price counter reaches the label count. When
        ' prices are hidden, the counter rises by one per row.
        While coorXPvp < limite
            Dim x2 As Integer = 0
            Dim sf As New StringFormat()
            sf.LineAlignment = StringAlignment.Center
            coorX = 0 + margenIzquierdaVar
            x2 = i
            For j = 1 To numColumnas 'Coorx siempre se pasa un margen para imprimir mejor.
                If i < etiquetasImprimir Then
                    etiquetaActual = i - columnaActual + 1
                    If etiquetaActual < 0 Then 'esto es por ejemplo si es una impresora de 4 columnas y no hay producto
                        aux = ""
                    Else
                        aux = nombreProdPD
                    End If
                    If coorXEsp < etiquetasImprimir Then
                        If objEtiqueta.Nombre Then
                            aux = Strings.Left(aux, auxEspacio - 5)
                            If objEtiqueta.Nombre_negrita Then
                                e.Graphics.DrawString(aux, fuenteB, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(aux, fuente, Brushes.Black, coorX, coorY)
                            End If


                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXEsp += 1
                        End If


                    End If
                End If
                i = i + 1
            Next
            i = x2

            coorY += 20

            coorX = 10 + margenIzquierdaVar

            If objEtiqueta.Codigobarras Then 'recorremos las 3 columnas
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then
                        etiquetaActual = i - columnaActual + 1
                        If etiquetaActual < 0 Then
                            auxCodBarras = ""
                        Else
                            auxCodBarras = codBarrasProd
                        End If
                        If coorXCod < etiquetasImprimir Then
                            If objEtiqueta.Codigobarras_negrita Then
                                e.Graphics.DrawString(auxCodBarras, textFontBold, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(auxCodBarras, textFont, Brushes.Black, coorX, coorY)
                            End If


                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXCod += 1
                        End If

                    End If
                    i = i + 1
                Next
            End If

            i = x2

            ' tamFuenteCod keeps its initial 15 in this handler, so this branch is always taken
            ' and the price band sits 35 below the barcode band.
            If tamFuenteCod = 15 Then
                coorY += 35
                coorX = 0 + margenIzquierdaVar
            Else
                coorY += 50
                coorX = 0 + margenIzquierdaVar
            End If

            If objEtiqueta.Pvp Then
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then

                        etiquetaActual = i - columnaActual + 1

                        If etiquetaActual < 0 Then
                            auxCodInfo = ""
                        Else
                            auxCodInfo = precioProd
                        End If

                        If coorXPvp < etiquetasImprimir Then
                            If objEtiqueta.Pvp_negrita Then
                                If etiquetaActual < 0 Then
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                Else
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                End If

                            Else
                                If etiquetaActual < 0 Then
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuenteB, Brushes.Black, coorX, coorY)
                                Else
                                    e.Graphics.DrawString("Precio= " & auxCodInfo, fuente, Brushes.Black, coorX, coorY)
                                End If


                            End If
                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXPvp += 1
                        End If

                    End If
                    i = i + 1
                Next
            Else
                coorXPvp = coorXPvp + 1
            End If
            i = x2


            coorY += 20
            coorX = 0 + margenIzquierdaVar
            ' As in the Dis33 handler, the size and colour values are always "", so only their
            ' labels are printed for whichever flags are enabled.
            If objEtiqueta.Talla Or objEtiqueta.Color Then 'recorremos las 3 columnas
                For j = 1 To numColumnas
                    If i < etiquetasImprimir Then

                        etiquetaActual = i - columnaActual + 1
                        If etiquetaActual < 0 Then
                            auxCodInfo = ""
                            auxTC = ""
                        Else
                            auxCodInfo = ""
                            auxTC = ""
                        End If
                        If objEtiqueta.Talla Then
                            If etiquetaActual < 0 Then
                                tyc = ""
                            Else
                                tyc = "Talla= " & auxCodInfo

                            End If

                        Else
                            tyc = ""
                        End If
                        If objEtiqueta.Color Then
                            If etiquetaActual < 0 Then
                                tyc = ""
                            Else

                                tyc = tyc & " Color= " & auxTC

                            End If

                        Else
                            tyc = tyc
                        End If

                        If coorXTyc < etiquetasImprimir Then
                            If objEtiqueta.Talla_negrita Or objEtiqueta.Color_negrita Then
                                e.Graphics.DrawString(tyc, fuenteTC, Brushes.Black, coorX, coorY)
                            Else
                                e.Graphics.DrawString(tyc, fuentePVP, Brushes.Black, coorX, coorY)
                            End If


                            coorX = coorX + calculoAnchoEtiquetas + 10 + separaciVer
                            coorXTyc += 1
                        End If

                    End If
                    i = i + 1
                Next
            End If

            ' Moves down past the size/colour band by 20 plus the scaled label height and scaled
            ' E, then jumps i forward one full row of columns.
            coorY = coorY + 20 + altoEtiqueta + margenDerecha
            i = x2 + numColumnas
            j = 1


        End While

        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Holds one label layout: which fields to print and in bold or centred, six integer
    ''' dimensions, the row and column counts, label and paper sizes, a printer name and a date. The
    ''' Dis33/Dis68 handlers read the flags, A to F, Columnas and Anchopapel, and scale the
    ''' dimensions by 3.78. The constructor takes every value in field order, and each property
    ''' simply reads or writes its field.
    ''' </summary>
    Public Class Etiqueta
        Private _codigo As String
        Private _nombreetiqueta As String
        Private _nombre As Boolean
        Private _nombre_negrita As Boolean
        Private _nombre_centrado As Boolean
        Private _talla As Boolean
        Private _talla_negrita As Boolean
        Private _talla_centrado As Boolean
        Private _color As Boolean
        Private _color_negrita As Boolean
        Private _color_centrado As Boolean
        Private _pvp As Boolean
        Private _pvp_negrita As Boolean
        Private _pvp_centrado As Boolean
        Private _codigobarras As Boolean
        Private _codigobarras_negrita As Boolean
        Private _codigobarras_centrado As Boolean
        Private _a As Integer
        Private _b As Integer
        Private _c As Integer
        Private _d As Integer
        Private _e As Integer
        Private _f As Integer
        Private _filas As Integer
        Private _columnas As Integer
        Private _altoetiqueta As Integer
        Private _anchoetiqueta As Integer
        Private _altopapel As Integer
        Private _anchopapel As Integer
        Private _impresora As String
        Private _fecha As Date

        Public Sub New(codigo As String, nombreetiqueta As String, nombre As Boolean, nombre_negrita As Boolean, nombre_centrado As Boolean, talla As Boolean, talla_negrita As Boolean, talla_centrado As Boolean, color As Boolean, color_negrita As Boolean, color_centrado As Boolean, pvp As Boolean, pvp_negrita As Boolean, pvp_centrado As Boolean, codigobarras As Boolean, codigobarras_negrita As Boolean, codigobarras_centrado As Boolean, a As Integer, b As Integer, c As Integer, d As Integer, e As Integer, f As Integer, filas As Integer, columnas As Integer, altoetiqueta As Integer, anchoetiqueta As Integer, altopapel As Integer, anchopapel As Integer, impresora As String, fecha As Date)
            _codigo = codigo
            _nombreetiqueta = nombreetiqueta
            _nombre = nombre
            _nombre_negrita = nombre_negrita
            _nombre_centrado = nombre_centrado
            _talla = talla
            _talla_negrita = talla_negrita
            _talla_centrado = talla_centrado
            _color = color
            _color_negrita = color_negrita
            _color_centrado = color_centrado
            _pvp = pvp
            _pvp_negrita = pvp_negrita
            _pvp_centrado = pvp_centrado
            _codigobarras = codigobarras
            _codigobarras_negrita = codigobarras_negrita
            _codigobarras_centrado = codigobarras_centrado
            _a = a
            _b = b
            _c = c
            _d = d
            _e = e
            _f = f
            _filas = filas
            _columnas = columnas
            _altoetiqueta = altoetiqueta
            _anchoetiqueta = anchoetiqueta
            _altopapel = altopapel
            _anchopapel = anchopapel
            _impresora = impresora
            _fecha = fecha
        End Sub

        Public Property Codigo As String
            Get
                Return _codigo
            End Get
            Set(value As String)
                _codigo = value
            End Set
        End Property

        Public Property Nombreetiqueta As String
            Get
                Return _nombreetiqueta
            End Get
            Set(value As String)
                _nombreetiqueta = value
            End Set
        End Property

        Public Property Nombre As Boolean
            Get
                Return _nombre
            End Get
            Set(value As Boolean)
                _nombre = value
            End Set
        End Property

        Public Property Nombre_negrita As Boolean
            Get
                Return _nombre_negrita
            End Get
            Set(value As Boolean)
                _nombre_negrita = value
            End Set
        End Property

        Public Property Nombre_centrado As Boolean
            Get
                Return _nombre_centrado
            End Get
            Set(value As Boolean)
                _nombre_centrado = value
            End Set
        End Property

        Public Property Talla As Boolean
            Get
                Return _talla
            End Get
            Set(value As Boolean)
                _talla = value
            End Set
        End Property

        Public Property Talla_negrita As Boolean
            Get
                Return _talla_negrita
            End Get
            Set(value As Boolean)
                _talla_negrita = value
            End Set
        End Property

        Public Property Talla_centrado As Boolean
            Get
                Return _talla_centrado
            End Get
            Set(value As Boolean)
                _talla_centrado = value
            End Set
        End Property

        Public Property Color As Boolean
            Get
                Return _color
            End Get
            Set(value As Boolean)
                _color = value
            End Set
        End Property

        Public Property Color_negrita As Boolean
            Get
                Return _color_negrita
            End Get
            Set(value As Boolean)
                _color_negrita = value
            End Set
        End Property

        Public Property Color_centrado As Boolean
            Get
                Return _color_centrado
            End Get
            Set(value As Boolean)
                _color_centrado = value
            End Set
        End Property

        Public Property Pvp As Boolean
            Get
                Return _pvp
            End Get
            Set(value As Boolean)
                _pvp = value
            End Set
        End Property

        Public Property Pvp_negrita As Boolean
            Get
                Return _pvp_negrita
            End Get
            Set(value As Boolean)
                _pvp_negrita = value
            End Set
        End Property

        Public Property Pvp_centrado As Boolean
            Get
                Return _pvp_centrado
            End Get
            Set(value As Boolean)
                _pvp_centrado = value
            End Set
        End Property

        Public Property Codigobarras As Boolean
            Get
                Return _codigobarras
            End Get
            Set(value As Boolean)
                _codigobarras = value
            End Set
        End Property

        Public Property Codigobarras_negrita As Boolean
            Get
                Return _codigobarras_negrita
            End Get
            Set(value As Boolean)
                _codigobarras_negrita = value
            End Set
        End Property

        Public Property Codigobarras_centrado As Boolean
            Get
                Return _codigobarras_centrado
            End Get
            Set(value As Boolean)
                _codigobarras_centrado = value
            End Set
        End Property

        ''' <summary>
        ''' In the print handlers, A is scaled into margenIzquierdaVar and also subtracted,
        ''' unscaled, from the paper width when computing auxEspacio.
        ''' </summary>
        Public Property A As Integer
            Get
                Return _a
            End Get
            Set(value As Integer)
                _a = value
            End Set
        End Property

        ''' <summary>
        ''' B is scaled into the horizontal gap between columns, and it is also used unscaled in
        ''' auxEspacio.
        ''' </summary>
        Public Property B As Integer
            Get
                Return _b
            End Get
            Set(value As Integer)
                _b = value
            End Set
        End Property

        Public Property C As Integer
            Get
                Return _c
            End Get
            Set(value As Integer)
                _c = value
            End Set
        End Property

        Public Property D As Integer
            Get
                Return _d
            End Get
            Set(value As Integer)
                _d = value
            End Set
        End Property

        Public Property E As Integer
            Get
                Return _e
            End Get
            Set(value As Integer)
                _e = value
            End Set
        End Property

        Public Property F As Integer
            Get
                Return _f
            End Get
            Set(value As Integer)
                _f = value
            End Set
        End Property

        Public Property Filas As Integer
            Get
                Return _filas
            End Get
            Set(value As Integer)
                _filas = value
            End Set
        End Property

        ''' <summary>
        ''' Columnas sets the number of labels per row and divides the width calculations. A value
        ''' of 0 would divide by zero in the print handlers.
        ''' </summary>
        Public Property Columnas As Integer
            Get
                Return _columnas
            End Get
            Set(value As Integer)
                _columnas = value
            End Set
        End Property

        Public Property Altoetiqueta As Integer
            Get
                Return _altoetiqueta
            End Get
            Set(value As Integer)
                _altoetiqueta = value
            End Set
        End Property

        Public Property Anchoetiqueta As Integer
            Get
                Return _anchoetiqueta
            End Get
            Set(value As Integer)
                _anchoetiqueta = value
            End Set
        End Property

        Public Property Altopapel As Integer
            Get
                Return _altopapel
            End Get
            Set(value As Integer)
                _altopapel = value
            End Set
        End Property

        Public Property Anchopapel As Integer
            Get
                Return _anchopapel
            End Get
            Set(value As Integer)
                _anchopapel = value
            End Set
        End Property

        Public Property Impresora As String
            Get
                Return _impresora
            End Get
            Set(value As String)
                _impresora = value
            End Set
        End Property

        Public Property Fecha As Date
            Get
                Return _fecha
            End Get
            Set(value As Date)
                _fecha = value
            End Set
        End Property
    End Class
End Class
