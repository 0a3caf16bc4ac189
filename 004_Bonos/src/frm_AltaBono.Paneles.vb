Imports Utilidades.GlobalesUtilidades
Imports System.Data.OleDb
Imports Utilidades.Funciones
Imports Utilidades
Imports Utilidades.Parametros
Imports Utilidades.FuncionesGlobales
Imports Utilidades.Dialogos
Imports PanelTactil
Imports App

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"

#End Region

#Region "Paneles"

#Region "Secciones"
    Private Sub LoadSectionPanels()
        Dim n As Integer = 20
        Dim listaObjeto As New List(Of Object)

        Dim loadReaderSeccion As DataTableReader = _database.ConsultaBD_DataTableReader("Select * From vis_SeccionesCompletas")


        objpanel_Secc = New ObjetoPanel
        Dim resto As Integer = n Mod 20
        objpanel_Secc.VisibleLabel = True
        objpanel_Secc.ColorBoton = Color.White
        objpanel_Secc.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
        objpanel_Secc.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
        objpanel_Secc.ColorMarcoBoton = Me._buttonBorderColor
        objpanel_Secc.FuenteTextoBoton = New Font("Arial Black", 9, FontStyle.Underline Or FontStyle.Bold)
        objpanel_Secc.TextoBoton = "Todos"
        objpanel_Secc.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
        objpanel_Secc.Valor = EmptyValue.objetoVacio
        AddHandler objpanel_Secc.ClickBoton, AddressOf OnSectionPanelClick
        listaObjeto.Add(objpanel_Secc)
        n = n + 1
        Do While loadReaderSeccion.Read
            objpanel_Secc = New ObjetoPanel
            objpanel_Secc.VisibleLabel = True
            'Colores degradados----
            If (loadReaderSeccion.Item("ColorFondo").ToString.Length > 8) Then
                objpanel_Secc.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(loadReaderSeccion.Item("ColorFondo"))))
            Else
                resto = n Mod 20
                objpanel_Secc.ColorBoton = _buttonColors.ObtenercolorFondoBoton
            End If
            'Fin Color degradados----
            objpanel_Secc.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Secc.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Secc.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objpanel_Secc.ColorMarcoBoton = Me._buttonBorderColor
            objpanel_Secc.FuenteTextoBoton = New Font("Arial Black", 9, FontStyle.Underline Or FontStyle.Bold)
            objpanel_Secc.TextoBoton = CStr(loadReaderSeccion("Descripcion"))
            objpanel_Secc.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            ' The click handlers read this object back: HeaderText becomes the section code used
            ' in the codseccion filter, BodyText the name shown in lblNomSeccion, StatusText the
            ' colour text.
            Dim obj As New PanelItemData(loadReaderSeccion("codigo").ToString, loadReaderSeccion("Descripcion").ToString, loadReaderSeccion("codigo").ToString, loadReaderSeccion("codseccion").ToString, loadReaderSeccion("ColorFondo").ToString)
            objpanel_Secc.Valor = obj
            AddHandler objpanel_Secc.ClickBoton, AddressOf OnSectionPanelClick
            listaObjeto.Add(objpanel_Secc)
            n = n + 1
        Loop
        panelSecciones.MostrarLista(listaObjeto)
    End Sub
#End Region

#Region "Servicios"
    ''' <summary>
    ''' ColorServicios is the background for services without their own ColorFondo. The same query
    ''' is run twice: once through a data adapter on AppServices.conn to fill gridServicios, once
    ''' through _database to build the buttons, so grid and panel show the same rows in Descripcion
    ''' order.
    ''' </summary>
    Private Sub LoadServicePanels(ColorServicios As Color)
        Dim n As Integer = 0
        Dim listaObjeto As New List(Of Object)
        Dim sqlconsulta As String = Secuencias.Alta
        ' Alta reads the tbListaServiciosBono rows of type Alta; every other _bonoType reads the
        ' Editar rows.
        If _bonoType = Secuencias.Alta Then
            sqlconsulta = Secuencias.Alta
        Else
            sqlconsulta = Secuencias.Editar
        End If
        Dim consulta As String = "Select * From vis_Servicios where codigo in (Select Servicio From tbListaServiciosBono where Tipo='" & sqlconsulta & "')"
        If frServicios.Tag <> "todos" Then
            consulta = consulta & " and codseccion=" & frServicios.Tag
        End If
        If _bonoType = Secuencias.Alta Then
            ' Only in Alta mode are services with activo = 0 left out; the other mode also lists
            ' inactive ones.
            consulta &= " and activo<>0"
        End If
        consulta &= " order by Descripcion"
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As New DataSet
        da = New OleDb.OleDbDataAdapter(consulta, AppServices.conn)
        dt.Reset()
        ' Fill creates the "servicios" table inside the fresh DataSet, and that table becomes the
        ' grid's data source.
        da.Fill(dt, "servicios")
        gridServicios.DataSource = dt.Tables("servicios")
        consulta = "Select * From vis_Servicios where codigo in (Select Servicio From tbListaServiciosBono where Tipo='" & sqlconsulta & "')"
        If frServicios.Tag <> "todos" Then
            consulta = consulta & " and codseccion=" & frServicios.Tag
        End If
        If _bonoType = Secuencias.Alta Then
            consulta &= " and activo<>0"
        End If
        consulta &= " order by Descripcion"
        Dim loadReaderSeccion As DataTableReader = _database.ConsultaBD_DataTableReader(consulta)
        Dim resto As Integer = 0
        Do While loadReaderSeccion.Read
            objpanel_Serv = New ObjetoPanel
            objpanel_Serv.VisibleLabel = True


            'Colores degradados----
            If (loadReaderSeccion.Item("ColorFondo").ToString.Length > 8) Then
                objpanel_Serv.ColorBoton = Color.FromArgb(255, Color.FromArgb(CInt(loadReaderSeccion.Item("ColorFondo"))))
            Else
                resto = n Mod 20
                objpanel_Serv.ColorBoton = ColorServicios
            End If
            'Fin Color degradados----


            objpanel_Serv.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Serv.ColorLetraLabel = lblTitulo.ForeColor
            objpanel_Serv.ColorMarcoBoton = Me._buttonBorderColor
            objpanel_Serv.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom

            objpanel_Serv.FuenteTextoBoton = New Font("Arial Black", 9, FontStyle.Underline Or FontStyle.Bold)

            objpanel_Serv.TextoBoton = CStr(loadReaderSeccion("Descripcion"))
            objpanel_Serv.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            Dim obj As New PanelItemData(loadReaderSeccion("codigo").ToString, loadReaderSeccion("Descripcion").ToString, loadReaderSeccion("codigo").ToString, loadReaderSeccion("codseccion").ToString, loadReaderSeccion("ColorFondo").ToString)
            objpanel_Serv.Valor = obj
            AddHandler objpanel_Serv.ClickBoton, AddressOf OnServicePanelClick
            listaObjeto.Add(objpanel_Serv)
            n = n + 1
        Loop

        panelServicios.MostrarLista(listaObjeto)

    End Sub

    ''' <summary>
    ''' Maps button numbers to zoom frames in reverse: 1 returns fr_Zoom4's BackColor and 4 returns
    ''' fr_Zoom1's. Any other value falls through the Select and the function returns the default
    ''' Color, which is Color.Empty.
    ''' </summary>
    Private Function GetZoomButtonColor(ByVal boton As Object) As Color
        Select Case boton
            Case 1 : Return fr_Zoom4.BackColor
            Case 2 : Return fr_Zoom3.BackColor
            Case 3 : Return fr_Zoom2.BackColor
            Case 4 : Return fr_Zoom1.BackColor
        End Select
    End Function
#End Region


#End Region

#Region "OnSectionPanelClick"

    Private Sub OnSectionPanelClick(ByVal sender As Object, ByVal e As ObjetoPanel)
        ''Aqui se debe mostrar Los servicios, que tenga asocidado la seccion
        ''Se debe pasar el color de los botones

        Dim Color As Color = Color.White
        Dim miObjeto As New ObjetoPanel
        miObjeto = e
        Dim valor As String
        If miObjeto.Valor Is EmptyValue.objetoVacio Then
            valor = "todos"
            lblNomSeccion.Text = "Todos"
        Else
            Dim objetoBotonSeccion As PanelItemData = miObjeto.Valor
            ' Uses the same longer-than-8 rule as the buttons; a section without a stored colour
            ' leaves its services white.
            If objetoBotonSeccion.StatusText.Length > 8 Then
                Color = Color.FromArgb(255, Color.FromArgb(CInt(objetoBotonSeccion.StatusText)))
            End If
            valor = objetoBotonSeccion.HeaderText
            lblNomSeccion.Text = "Servicios de " & objetoBotonSeccion.BodyText & " -  seleccionar para vender"
        End If
        ' The Tag has to be set before LoadServicePanels runs, because that method reads it to
        ' build its filter.
        frServicios.Tag = valor
        LoadServicePanels(Color)
    End Sub


#End Region

#Region "OnServicePanelClick"
    Private Sub OnServicePanelClick(ByVal sender As Object, ByVal e As ObjetoPanel)
        Dim miObjeto As New ObjetoPanel
        miObjeto = e
        Dim valor As String
        ' A panel carrying the empty marker leaves valor unset and opens nothing.
        If miObjeto.Valor Is EmptyValue.objetoVacio Then
        Else
            Dim objetoBotonServicio As PanelItemData = miObjeto.Valor
            valor = objetoBotonServicio.HeaderText

            ' The sale dialog receives the bono type, the service code, and txtnombre's Tag and
            ' Text.
            Dim frmvendercomanda As New frm_VenderBono(_bonoType, valor, txtnombre.Tag, txtnombre.Text)
            Dim resultado As DialogResult = frmvendercomanda.ShowDialog()

            ' Only an OK result reloads the bonos grid; cancelling leaves it as it was.
            If resultado = DialogResult.OK Then
                RefreshBonos()
            End If
        End If
    End Sub
#End Region

#Region "GrindServicios"
    ' Obtiene el codigo del producto a vender.
    Private Sub OnServiceGridCellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridServicios.CellClick
        ' Clicks on the column header arrive with RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Return

        Dim servicio As Long
        ' After a CellClick on a data row, CurrentRow is that row; its codigo value is converted
        ' to Long implicitly.
        servicio = gridServicios.CurrentRow.Cells("codigo").Value

        Dim frm As New frm_VenderBono(_bonoType, servicio, txtnombre.Tag, txtnombre.Text)
        Dim resultado As DialogResult = frm.ShowDialog()

        If resultado = DialogResult.OK Then
            RefreshBonos()
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Returns "Publico Generico" when no tbClientes row has this code, otherwise Nombre1 and
    ''' Apellido1 joined by a space.
    ''' </summary>
    Public Function obtenernombreCliente(codigo As Long) As String
        Dim nombre As String = "Publico Generico"
        Dim reader As DataTableReader = Me._database.ConsultaBD_DataTableReader("SElect Nombre1,Apellido1 From tbClientes  Where codigo=" & codigo)
        If reader.Read Then
            nombre = reader("Nombre1") & " " & reader("Apellido1")
        End If
        obtenernombreCliente = nombre
    End Function

#Region "Grid Bonos"
    Private Sub OnRefreshClick(sender As Object, e As EventArgs) Handles cmdBonosActivos.Click
        RefreshBonos()
    End Sub

    ''' <summary>
    ''' Both branches build the same query, so the bono type does not change which of today's bonos
    ''' are listed.
    ''' </summary>
    Private Sub RefreshBonos()
        Dim sql As String = ""
        If _bonoType = Secuencias.Alta Then
            ' _formatoFecha is the format for today's date, so only rows whose Fecha text uses the
            ' same format match. "order by 1" sorts on codigo, newest first.
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo where Fecha='" & Format(Date.Now, _formatoFecha) & "' order by 1 desc"
        Else
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo where Fecha='" & Format(Date.Now, _formatoFecha) & "' order by 1 desc"
        End If
        FillBonosGrid(sql)

    End Sub

    ''' <summary>
    ''' Lists the same columns with no date filter, so every row of the view appears, highest codigo
    ''' first.
    ''' </summary>
    Private Sub LoadAllBonos()
        Dim sql As String = ""
        If _bonoType = Secuencias.Alta Then
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo order by 1 desc"
        Else
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo order by 1 desc"
        End If
        FillBonosGrid(sql)

    End Sub

    ''' <summary>
    ''' Builds exactly the same query as RefreshBonos.
    ''' </summary>
    Private Sub FilterBonosByDate()
        Dim sql As String = ""
        If _bonoType = Secuencias.Alta Then
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo where Fecha='" & Format(Date.Now, _formatoFecha) & "' order by 1 desc"
        Else
            sql = "select codigo, codigoBonoPI, EstadoBono, tipoPago from vis_BonoPorcentajeAnticipoActivo where Fecha='" & Format(Date.Now, _formatoFecha) & "' order by 1 desc"
        End If
        FillBonosGrid(sql)

    End Sub


    ''' <summary>
    ''' Each call creates a new DataSet, so the previous table is replaced rather than appended to.
    ''' The one table is bound both to gridBonos and to _bindingSource, so anything bound through
    ''' _bindingSource sees the rows just loaded.
    ''' </summary>
    Private Sub FillBonosGrid(ByVal sql As String)

        Dim da As OleDbDataAdapter
        Dim dt As New DataSet

        da = New OleDbDataAdapter(sql, AppServices.conn)
        dt.Reset()
        Dim numerofilas As Integer = da.Fill(dt, "BonosPredefinidos2")
        gridBonos.DataSource = dt.Tables("BonosPredefinidos2")
        _bindingSource.DataSource = dt.Tables("BonosPredefinidos2")

    End Sub

#End Region


End Class
