' Adapts the till form's sales screen to the active configuration and builds its touch panel of
' sections. PersonalizarInterfaz shows or hides each access button from its matching AppGlobals
' control, hiding it when that control is Nothing. It then moves some buttons according to the
' configuration code and picks either the touch or the classic items view. CargarPanelesSecciones
' turns each active section into a touch button wired to clickBoton and may preselect one.
' clickBoton stores the chosen section in _categoryRow and lblInfoSeccion, then calls CrearHijo
' with the section's colour; the last two methods animate the employee image and colour the lower
' panels.
Imports Utilidades.Funciones_PuntoVenta
Imports Ticket.Funciones_TicketNuevo
Imports Utilidades
Imports System.Threading
Imports PanelTactil
Imports App

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the first group of codes sets cmdHistorialClinico and resizes the Top buttons. In that
    ''' group cmdFamilias, cmdPack and cmd_TopPacks keep whatever state they already had.
    ''' </summary>
    Sub PersonalizarInterfaz()

        Select Case AppGlobals.LanguageCode

            Case "SANTA CRUZ", "ZENTAREN", "NEXUS", "SANTA", "SUENO" 'SIN SERVICIOS 

                'OCULTO BTONES SIN ACCESOS
                Me.cmdServicios.Visible = If(Not AppGlobals.CtrlServicios Is Nothing, AppGlobals.CtrlServicios.Visible, False)
                Me.cmdProductos.Visible = If(Not AppGlobals.CtrlProductos Is Nothing, AppGlobals.CtrlProductos.Visible, False)

                ' Ends cmdServicios at one third of the touch frame and places cmdProductos right
                ' after it with a 1 pixel overlap. For example, frame width 900 and button width
                ' 120 give Left values 180 and 299; the division result is rounded when it is
                ' stored in the Integer Left.
                Me.cmdServicios.Left = fr_ItemsTactil.Width / 3 - Me.cmdServicios.Width
                Me.cmdProductos.Left = Me.cmdServicios.Left + Me.cmdServicios.Width - 1

                Me.cmd_TopServicios.Visible = If(Not AppGlobals.CtrlTopServicios Is Nothing, AppGlobals.CtrlTopServicios.Visible, False)
                Me.cmd_TopProductos.Visible = If(Not AppGlobals.CtrlTopProductos Is Nothing, AppGlobals.CtrlTopProductos.Visible, False)
                Me.cmd_TopClientes.Visible = If(Not AppGlobals.CtrlTopClientes Is Nothing, AppGlobals.CtrlTopClientes.Visible, False)
                Me.cmdTarjetaRegalo.Visible = If(Not AppGlobals.CtrlTarjetaRegalos Is Nothing, AppGlobals.CtrlTarjetaRegalos.Visible, False)

                'REACOMODO BOTONES DE ACCESO
                Dim ancho As Integer = (Me.cmd_Salir.Left - Me.cmd_TopServicios.Left) / 3 + 5
                Me.cmd_TopServicios.Width = ancho
                Me.cmd_TopProductos.Width = ancho
                Me.cmd_TopClientes.Width = ancho
                Me.cmd_TopProductos.Left = Me.cmd_TopServicios.Left + ancho - 1
                Me.cmd_TopClientes.Left = Me.cmd_TopProductos.Left + ancho - 1

                Me.cmdHistorialClinico.Visible = If(Not AppGlobals.CtrlHistorial Is Nothing, AppGlobals.CtrlHistorial.Visible, False)

            Case "GALVEREX", "GALVEREX2"

                ' Centres the group on the middle of the touch frame: cmdProductos starts at half
                ' the width, with cmdServicios just to its left and cmdFamilias just to its right,
                ' each overlapping by 1 pixel. A frame width of 900 and buttons of width 120 give
                ' Left values 331, 450 and 569.
                Me.cmdProductos.Left = fr_ItemsTactil.Width / 2
                Me.cmdServicios.Left = Me.cmdProductos.Left - Me.cmdServicios.Width + 1
                Me.cmdFamilias.Left = Me.cmdProductos.Left + Me.cmdProductos.Width - 1

                Me.cmdServicios.Visible = If(Not AppGlobals.CtrlServicios Is Nothing, AppGlobals.CtrlServicios.Visible, False)
                Me.cmdProductos.Visible = If(Not AppGlobals.CtrlProductos Is Nothing, AppGlobals.CtrlProductos.Visible, False)
                Me.cmdFamilias.Visible = If(Not AppGlobals.CtrlFamilias Is Nothing, AppGlobals.CtrlFamilias.Visible, False)

                'TOPES VOLVER A MOSTRAR
                Me.cmd_TopServicios.Visible = If(Not AppGlobals.CtrlTopServicios Is Nothing, AppGlobals.CtrlTopServicios.Visible, False)
                Me.cmd_TopProductos.Visible = If(Not AppGlobals.CtrlTopProductos Is Nothing, AppGlobals.CtrlTopProductos.Visible, False)
                Me.cmd_TopClientes.Visible = If(Not AppGlobals.CtrlTopClientes Is Nothing, AppGlobals.CtrlTopClientes.Visible, False)
                Me.cmd_TopPacks.Visible = If(Not AppGlobals.CtrlTopPacks Is Nothing, AppGlobals.CtrlTopPacks.Visible, False)
                Me.cmdTarjetaRegalo.Visible = If(Not AppGlobals.CtrlTarjetaRegalos Is Nothing, AppGlobals.CtrlTarjetaRegalos.Visible, False)

            ' Only visibility is set in this branch; button positions stay as the designer placed
            ' them.
            Case Else 'POR EL MOMENTO SOLO PACK SECCIONES

                Me.cmdServicios.Visible = If(Not AppGlobals.CtrlServicios Is Nothing, AppGlobals.CtrlServicios.Visible, False)
                Me.cmdProductos.Visible = If(Not AppGlobals.CtrlProductos Is Nothing, AppGlobals.CtrlProductos.Visible, False)
                Me.cmdFamilias.Visible = If(Not AppGlobals.CtrlFamilias Is Nothing, AppGlobals.CtrlFamilias.Visible, False)
                Me.cmdPack.Visible = If(Not AppGlobals.CtrlPack Is Nothing, AppGlobals.CtrlPack.Visible, False)

                'OCULTO BTONES SIN ACCESOS
                Me.cmd_TopServicios.Visible = If(Not AppGlobals.CtrlTopServicios Is Nothing, AppGlobals.CtrlTopServicios.Visible, False)
                Me.cmd_TopProductos.Visible = If(Not AppGlobals.CtrlTopProductos Is Nothing, AppGlobals.CtrlTopProductos.Visible, False)
                Me.cmd_TopClientes.Visible = If(Not AppGlobals.CtrlTopClientes Is Nothing, AppGlobals.CtrlTopClientes.Visible, False)
                Me.cmd_TopPacks.Visible = If(Not AppGlobals.CtrlTopPacks Is Nothing, AppGlobals.CtrlTopPacks.Visible, False)
                Me.cmdTarjetaRegalo.Visible = If(Not AppGlobals.CtrlTarjetaRegalos Is Nothing, AppGlobals.CtrlTarjetaRegalos.Visible, False)

        End Select

        Me.gridInfoTactil.Top = 0
        Me.gridInfoTactil.Left = 0

        ' The classic grid and frame take the exact bounds of their touch counterparts, so
        ' switching views keeps the items in the same screen area.
        Me.gridItems.Location = Me.PanelItems.Location
        Me.gridItems.Size = Me.PanelItems.Size
        Me.fr_ItemsClasica.Location = Me.fr_ItemsTactil.Location
        Me.fr_ItemsClasica.Size = Me.fr_ItemsTactil.Size

        ' The touch view is shown only when TouchItemType equals TipoItem.SERVICIO. Any other value
        ' shows the classic grid. lbl_Vista is labelled with the view it switches to, not the one
        ' on screen.
        If AppGlobals.TouchItemType = TipoItem.SERVICIO Then

            Me.fr_ItemsTactil.Visible = True : Me.fr_ItemsClasica.Visible = False
            Me.lbl_Vista.Text = "CLASICA"
            Me.gridInfoTactil.Visible = True

        Else

            Me.fr_ItemsTactil.Visible = False : Me.fr_ItemsClasica.Visible = True
            Me.lbl_Vista.Text = "TACTIL"
            Me.gridInfoTactil.Visible = False

        End If

    End Sub
    ''' <summary>
    ''' Builds one touch button for each active row of SeccionesTactil, in Codigo order, and passes
    ''' the whole list to panelSecciones in a single call. The column order of the query matters:
    ''' the loop reads colorFondo by position 6 and passes positions 0 to 4 into ItemRecord.
    ''' </summary>
    Private Sub CargarPanelesSecciones()
        Dim cod As Integer = 1 ''INCREMENTAL DENTRO DE PANELTACTIL
        Dim lisObjPanel As New List(Of Object) ''LISTA A PASARLE AL PANEL GENERAL
        Dim colorMarcoTop As String = ""

        ' For any other SaleMode colorMarcoTop stays empty, and the query returns '' as
        ' colorMarco.
        Select Case AppGlobals.SaleMode

            Case "GALVEREX", "GALVEREX2"

                ' colorMarcoTop goes into the query as a quoted literal, so every row gets the
                ' same frame colour value.
                colorMarcoTop = "3931614"

            Case "SYDATEC"

                colorMarcoTop = "4"

            Case "ARCO", "NEXUS", "SUENO", "SANTA", "VALREREL", "SANTA CRUZ"

                colorMarcoTop = "2105376"

        End Select

        ' ColorFondoEstandar is concatenated without quotes, so its text must be a valid SQL
        ' expression or number.
        Dim sql As String = "SELECT " & _
                                        "[Nombre], " &
                                        "[Codigo], " &
                                        "[Descripcion], " &
                                        "ISNULL([Items],'') AS Items, " &
                                        "ISNULL([ruta_imagen],'') As ruta_imagen, " &
                                        "'" & colorMarcoTop & "' AS colorMarco, " &
                                        ColorFondoEstandar & " AS colorFondo, " &
                                        "'0000000' AS colorTexto, " &
                                        "0 AS Mostrar_Datogrid, " &
                                        "1 AS Habilitado " &
                                        "FROM SeccionesTactil " &
                                        "WHERE Activo = 1 " &
                                        "ORDER BY Codigo"

        Dim Tabla As Data.DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sql)
        Dim colorUsar As Color
        Dim objSecc As AppGlobals.ItemRecord

        While Tabla.Read

            Dim IntColor As Integer
            ' A colour value longer than one character is read as an integer RGB and made fully
            ' opaque. Shorter values fall back to the colorizer's default button background.
            If Tabla.Item(6).ToString.Length > 1 Then
                'CARGAR ANTES LO MODIFICADO EN EL MASTER
                colorUsar = Drawing.Color.FromArgb(255, Drawing.Color.FromArgb(CInt(Tabla.Item(6))))
            Else
                'CARGAR COLOR NORMAL
                IntColor = cod Mod 2
                colorUsar = _colorizer.ObtenercolorFondoBoton
            End If

            ' Only the first five columns reach the record; the colour columns affect the button
            ' only through colorUsar.
            objSecc = New AppGlobals.ItemRecord(Tabla.Item(0).ToString, Tabla.Item(1).ToString, Tabla.Item(2).ToString,
                Tabla.Item(3).ToString, Tabla.Item(4).ToString, 0, 0, 0, 0, 0, 0)

            ' objpanel_Secc is a form-level field reused on each pass, so after the loop it refers
            ' to the last button built. Each button still keeps its own ClickBoton handler.
            objpanel_Secc = AppGlobals.CreateTouchButton(objSecc, objSecc.Name, "", AppGlobals.BackgroundColor, AppGlobals.SuccessColor,
                colorUsar, AppGlobals.SuccessColor, "", True)

            AddHandler objpanel_Secc.ClickBoton, AddressOf clickBoton

            lisObjPanel.Add(objpanel_Secc)
            cod = cod + 1

        End While
        Tabla.Close()
        Me.panelSecciones.MovimientoActivado = AppGlobals.SectionsMovementEnabled
        Me.panelSecciones.MostrarLista(lisObjPanel)

        ' With more than four sections, the third one (index 2) is preselected: _categoryRow and
        ' the label are set as a click would set them, but CrearHijo is not called. With four or
        ' fewer sections nothing is preselected.
        If lisObjPanel.Count > 4 Then ''PARA CARGAR LA SECCION DE LA IZQUIERDA UNA VEZ QUE SE CARGO 
            Dim Dats As ObjetoPanel = CType(lisObjPanel(2), ObjetoPanel)
            Dim objprods_ As AppGlobals.ItemRecord = CType(Dats.Valor, AppGlobals.ItemRecord)
            _categoryRow = objprods_
            Me.lblInfoSeccion.Text = objprods_.Name
            Me.lblInfoSeccion.Tag = objprods_.Code
        End If

    End Sub
    ''' <summary>
    ''' Handles a click from any section button. When Valor is the shared ObjectHolder.Instance,
    ''' _categoryRow and the label are left unchanged, but CrearHijo is still called with white.
    ''' </summary>
    Private Sub clickBoton(sender As Object, e As ObjetoPanel)

        Dim color As Color = Drawing.Color.White
        Dim objBoton As New ObjetoPanel
        objBoton = e

        If objBoton.Valor Is ObjectHolder.Instance Then

        Else ''Desde aqui arma 

            Dim pbjseccion_str As String
            Dim objprods_ As AppGlobals.ItemRecord = CType(objBoton.Valor, AppGlobals.ItemRecord)
            _categoryRow = objprods_ ''UTILIZO ESTE OBJTEO CUANDO VA AL HIJO EN SECCIONES
            pbjseccion_str = objprods_.Code

            ' Region is handled like a stored colour: a value longer than one character is parsed
            ' as an integer RGB with alpha forced to 255, and CInt throws if it is not numeric.
            ' Otherwise the colour stays white.
            If objprods_.Region.Length > 1 Then
                color = Drawing.Color.FromArgb(255, Drawing.Color.FromArgb(CInt(objprods_.Region)))
            End If

            Me.lblInfoSeccion.Text = objprods_.Name
            Me.lblInfoSeccion.Tag = pbjseccion_str

        End If

        CrearHijo(color)

    End Sub
    ''' <summary>
    ''' Moves imgEmp up one pixel on each tick. Once Top is 0 or less, it jumps back to 50 and the
    ''' timer stops, so starting from Top 3 the ticks give 2, 1, 0, then 50. The timer stays stopped
    ''' until it is enabled again.
    ''' </summary>
    Private Sub tmrEmpleado_Tick(sender As Object, e As EventArgs) Handles tmrEmpleado.Tick

        If CInt(Me.imgEmp.Top) > 0 Then
            Me.imgEmp.Top = Me.imgEmp.Top - 1
        Else
            Me.imgEmp.Top = 50
            Me.tmrEmpleado.Enabled = False
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Colours the lower info panels: frDindep gets the highlight colour, frCliente takes
    ''' ChildPanel's colour, frDeuda and frDescuento share a fixed light red (255,128,128), and
    ''' Panel4 gets the colorizer's button frame colour. frDescuento copies frDeuda, so that line
    ''' must stay after the frDeuda line.
    ''' </summary>
    Private Sub Inicializar_Panelles_Inferior_Colores()

        Me.frDindep.BackColor = _colorizer.ObtenerColor_Resalto
        Me.frCliente.BackColor = ChildPanel.BackColor
        Me.frDeuda.BackColor = Drawing.Color.FromArgb(255, 128, 128)
        Me.frDescuento.BackColor = Me.frDeuda.BackColor
        Me.Panel4.BackColor = _colorizer.ObtenerColor_MarcoBoton

    End Sub

End Class
