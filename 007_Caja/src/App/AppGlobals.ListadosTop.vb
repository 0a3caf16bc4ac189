' Fills report grids and touch-panel buttons from the sales database and checks sale summaries.
' LoadReportGrid builds one of four date-range queries, optionally limited to the current user,
' and binds the result to a DataGridView. LoadPanelItems reads the restock product list and turns
' each row into a touch button. Buttons with no stored colour get one from GetCategoryColor.
' RecordExists tells whether a sale summary with a given number is still open and ended by today.
Imports Caja
Imports PanelTactil
Imports Utilidades

Namespace Global.App
Partial Module AppGlobals

    ''' <summary>
    ''' Every query runs through the shared Database object. The columns are then relabelled by
    ''' their SQL aliases, so an alias change must be matched in the header lookups at the end.
    ''' </summary>
    Public Sub LoadReportGrid(ByVal _conexionBD As OleDb.OleDbConnection, _
                              ByVal nombre_del_evento As String,
                              ByVal desde As Date,
                              ByVal hasta As Date,
                              ByVal DGV As DataGridView)
        Dim qry As String = ""
        Dim encabezado_dgv As String = ""

        ' CDATE literals are month-first by default. They switch to year-first when the shared
        ' connection string contains ficha_clientes or ficha_productos, matched case-insensitively
        ' through LCase.
        Dim formatoFecha As String = "MM/dd/yyyy"
        If LCase(Database._conexion.ConnectionString).Contains("ficha_clientes") Or LCase(Database._conexion.ConnectionString).Contains("ficha_productos") Then
            formatoFecha = "yyyy/MM/dd"
        End If

        Dim dt As DataTable

        Select Case nombre_del_evento

            Case "Rubro"

                ' The range covers whole days: desde from 00:00:00 through hasta at 23:59:59, so
                ' equal dates select that single day. TOP 100 caps the rows returned.
                qry = "SELECT TOP 100 r.rubro as Rubro, vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_rubros r INNER Join ( tabla_ventas_resumida vv INNER Join tabla_ventas v ON vv.id = v.id_venta_resumida ) ON r.id = vv.rubro Where vv.fecha_hasta Between CDATE('" &
                      Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"

                ' With a non-empty CurrentUser, the same query is also restricted to that
                ' employee. Single quotes are doubled, so a'b is sent as a''b.
                If CurrentUser.Length > 0 Then
                    qry = "SELECT TOP 100 r.rubro as Rubro, vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_rubros r INNER Join ( tabla_ventas_resumida vv INNER Join tabla_ventas v ON vv.id = v.id_venta_resumida ) ON r.id = vv.rubro Where v.empleado = '" &
                          Replace(CurrentUser, "'", "''") & "' AND vv.fecha_hasta Between CDATE('" & Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"
                End If

                encabezado_dgv = "Rubro"

            Case "Local"

                qry = "SELECT TOP 100 v.local as 'Nombre Local', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where vv.fecha_hasta Between CDATE('" &
                      Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"

                If CurrentUser.Length > 0 Then
                    qry = "SELECT TOP 100 v.local as 'Nombre Local', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where v.empleado = '" &
                          Replace(CurrentUser, "'", "''") & "' AND vv.fecha_hasta Between CDATE('" & Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"
                End If

                encabezado_dgv = "Nombre Local"

            Case "Vendedor"

                qry = "SELECT TOP 100  v.empleado as 'Cod. Vendedor', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where vv.fecha_hasta Between CDATE('" &
                      Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"

                If CurrentUser.Length > 0 Then
                    qry = "SELECT TOP 100  v.empleado as 'Cod. Vendedor', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where v.empleado = '" &
                          Replace(CurrentUser, "'", "''") & "' AND vv.fecha_hasta Between CDATE('" & Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"
                End If

                encabezado_dgv = "Cod. Vendedor"

            Case "Cliente"

                qry = "SELECT TOP 100  v.cliente as 'Nombre Cliente', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where vv.fecha_hasta Between CDATE('" &
                      Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"

                If CurrentUser.Length > 0 Then
                    qry = "SELECT TOP 100  v.cliente as 'Nombre Cliente', vv.fecha_hasta as [Fecha Hasta], vv.fecha_desde as [Fecha Desde] From tabla_ventas_resumida vv INNER Join tabla_ventas v On vv.id = v.id_venta_resumida Where v.empleado = '" &
                          Replace(CurrentUser, "'", "''") & "' And vv.fecha_hasta Between CDATE('" & Format(desde, formatoFecha) & " 00:00:00') AND CDATE('" & Format(hasta, formatoFecha) & " 23:59:59')"
                End If

                encabezado_dgv = "Nombre Cliente"

        End Select

        ' The table is named tabla_ventas before binding.
        dt = Database.ConsultaBD_DataTable(qry)
        dt.TableName = "tabla_ventas"

        DGV.DataSource = dt

        ' The first listed columns are not renamed, and the Fecha Hasta and Fecha Desde headers
        ' are relabelled. Fecha Hasta takes the title chosen per case above.
        DGV.Columns("Fecha Hasta").HeaderText = encabezado_dgv

        ' Only the Cliente report labels the Fecha Desde column differently.
        If nombre_del_evento <> "Cliente" Then
            DGV.Columns("Fecha Desde").HeaderText = "Fecha"
        Else
            DGV.Columns("Fecha Desde").HeaderText = "Nom. Fantasía:"
        End If

    End Sub

    ''' <summary>
    ''' Returns one button per row of lista_productos_reposicion, in reader order.
    ''' </summary>
    Public Function LoadPanelItems(ByVal BD As ConexionBD) As List(Of Object)
        Dim n As Integer = 0
        Dim lista_productos As New List(Of Object)
        Dim c As Integer

        Dim colorBoton As Color

        Dim qry_b As String = "SELECT * FROM lista_productos_reposicion"

        Dim dr As DataTableReader = BD.ConsultaBD_DataTableReader(qry_b)

        Do While dr.Read

            ' A stored colour is read as an integer ARGB value and its alpha is forced to 255, so
            ' the button is opaque.
            If dr("color").ToString.Length > 0 Then
                colorBoton = Color.FromArgb(255, Color.FromArgb(CInt(dr("color"))))
            Else
                ' n counts every row read, not just uncoloured ones. An uncoloured fifth row (n =
                ' 4) therefore gets index 0 again.
                c = n Mod 4
                colorBoton = GetCategoryColor(c)
            End If

            ' A null codigo becomes an empty string, so the Length tests below are safe.
            Dim codigo As String = IIf(IsDBNull(dr("codigo")) = True, "", dr("codigo"))

            If codigo.Length > 0 Then

                ' A code containing all three substrings is not kept as a product code. That row's
                ' comentario is cleared in the database by id, and the button is built with an
                ' empty code.
                If codigo.Contains("http") = True And codigo.Contains("/u/") = True And codigo.Contains("breasy") = True Then

                    BD.Update_BD_Local("lista_productos_reposicion", "comentario", "", False, CStr("id = " & dr("id")), False, "", "", "", 0)
                    codigo = ""

                End If

            End If

            ' The commission passed in comes from CurrentSale, looked up with the row id.
            Dim producto As New PersonRecord(dr("id").ToString, dr("producto").ToString, dr("precio").ToString, codigo, dr("stock").ToString, dr("unidad").ToString, dr("categoria").ToString, _
                                                  CurrentSale.obtenerComisionCompartidaXCodEmpleado(BD, CLng(dr("id"))))
            ' The label is name, price and "c/IVA" on separate lines, with the last 8 characters
            ' of the price string dropped. A 12-character price keeps its first 4, and a price
            ' under 8 characters is shown whole.
            Dim bot As ObjetoPanel = CreateTouchButton(producto, "", codigo, BackgroundColor, DefaultLabelColor, colorBoton, DefaultLabelColor, CStr(dr("producto") & Chr(13) & If(dr("precio").ToString.Length >= 8, dr("precio").ToString.Substring(0, dr("precio").ToString.Length - 8), dr("precio").ToString) & Chr(13) & "c/IVA"), False)
            lista_productos.Add(bot)

            n += 1

        Loop

        ' The reader is closed only after every row has been turned into a button.
        dr.Close()

        Return lista_productos
    End Function

    ''' <summary>
    ''' Maps n Mod 4 to one of four theme colours. Any other value assigns nothing, so the function
    ''' returns the default Color, which is Color.Empty.
    ''' </summary>
    Public Function GetCategoryColor(ByVal i As Integer) As Color

        Select Case i
            Case 0
                GetCategoryColor = CategoryColor0
            Case 1
                GetCategoryColor = CategoryColor1
            Case 2
                GetCategoryColor = ButtonColor
            Case 3
                GetCategoryColor = BorderColor
        End Select

    End Function

    ''' <summary>
    ''' True when an unclosed summary (estado FALSE) with this num_venta has fecha_hasta no later
    ''' than today.
    ''' </summary>
    Public Function RecordExists(ByVal num_venta As Long) As Boolean

        RecordExists = False

        Dim formatoFechaHora As String = "MM/dd/yyyy"
        Dim esFicha As Boolean = False
        If LCase(Database._conexion.ConnectionString).Contains("ficha_clientes") Or LCase(Database._conexion.ConnectionString).Contains("ficha_productos") Then
            esFicha = True
            formatoFechaHora = "yyyy/MM/dd"
        End If

        ' Format(Now, ...) drops the time, so CDATE yields midnight at the start of today. A
        ' fecha_hasta later today fails the <= test.
        Dim qry As String = "SELECT CDATE(v.fecha_desde), CDATE(v.fecha_hasta), v.estado FROM tabla_ventas_resumida v WHERE v.estado = FALSE AND v.fecha_hasta <= CDATE('" & Format(Now, formatoFechaHora) & "') AND (v.num_venta = " & CStr(num_venta) & ")"

        Dim dt As DataTableReader = Database.ConsultaBD_DataTableReader(qry)

        ' One matching row is enough, and the reader is closed either way.
        If dt.Read = True Then
            RecordExists = True
        End If

        dt.Close()

    End Function

End Module
End Namespace
