' Shows a window for choosing, creating and dropping the translation the application uses, kept in
' the Traducciones table and in the Idioma column of Usuarios and UsuariosOriginales. Either
' constructor sets up the connection, the colour and resize helpers and the active translation
' code in DB_Usuario. lanzarPrincipal then builds, colours, sizes and translates the controls, and
' the shared Instance property keeps a single open window. On Load, PantallaInicial reads the
' stored parameter, seeds Traducciones if it is empty and fills the tile panel with one tile per
' translation code. Clicking a tile changes lblIdioma, whose TextChanged handler asks for
' confirmation and writes the choice; ValidaModificar is switched off around the form's own resets
' of that label so they raise no prompt.
Option Explicit On
Imports System.IO
Imports System.ComponentModel
Imports System.Reflection
Imports System.Drawing

Imports Utilidades


Public Class frm_Idiomas
    Private cnComunBD As OleDb.OleDbConnection
    Private cnInformes As OleDb.OleDbConnection
    Private clase_Redimensionar As Redimensionar
    Private clase_Color As Colorear
    Private discoUsuario As String
    Private procUsuario As String
    ''' <summary>
    ''' Last known width and height of the form, in pixels. The resize handlers use them as the
    ''' "old" size when the contents are rescaled, and store the new size back here afterwards.
    ''' </summary>
    Private anchoVentana As Double
    Private altoVentana As Double
    ''' <summary>
    ''' The window state seen on the previous Resize event, which lets Form_idioma_Resize tell a
    ''' restore from maximized apart from other state changes.
    ''' </summary>
    Private estadoVentanaPrevio As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Code of the active translation. "Trad_Español" is handled as the untranslated case: no form
    ''' translation and no Modificar button caption.
    ''' </summary>
    Private DB_Usuario As String
    Private DB_Predeterminada As String
    Private nombreBD As String
    Private idiomasClase As Idiomas

    ''' <summary>
    ''' The single open instance handed out by Instance. It is cleared on exit and on FormClosing so
    ''' that the next request builds a new window.
    ''' </summary>
    Private Shared _frm_Idiomas As frm_Idiomas
    Private conexion_BD As ConexionBD
    Dim nombreTraduccion As String
    Private ValidaReposicion As Boolean
    ''' <summary>
    ''' While False, lblIdioma_TextChanged does nothing. It is turned off around designer
    ''' initialisation and every reset the code makes to lblIdioma.
    ''' </summary>
    Private ValidaModificar As Boolean
    ''' <summary>
    ''' Reused for each tile that CargarIdiomas builds. After loading it refers only to the last
    ''' tile, and the list passed to the panel holds all of them.
    ''' </summary>
    Friend WithEvents objPanelIdiomas As PanelTactil.ObjetoPanel

    Public Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String)


        nombreTraduccion = ""

        ValidaReposicion = True
        ValidaModificar = True

        cnComunBD = conexion
        ' conexion_BD must be assigned before obtenerNombreBD runs, because that function reads
        ' conexion_BD._conexion.
        conexion_BD = New ConexionBD(cnComunBD)
        discoUsuario = disco
        procUsuario = proc
        ' The form key is the assembly name, then ".Formularios.", then the full type name
        ' including its namespace.
        clase_Color = New Colorear(cnComunBD, discoUsuario, procUsuario, Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".Formularios." & Me.GetType().ToString)
        clase_Redimensionar = tamaño

        DB_Usuario = idiomaTrad

        DB_Predeterminada = discoUsuario & procUsuario

        nombreBD = obtenerNombreBD()

        lanzarPrincipal()

    End Sub

    Public Sub New()
        nombreTraduccion = ""
        ValidaReposicion = True
        ValidaModificar = True

        ' The disk and processor values come from the local Usuario.accdb before any shared
        ' connection exists, because the Redimensionar and Colorear helpers below need them.
        ObtenerDisco_Procesador(discoUsuario, procUsuario)
        ' With no connection passed in, this constructor opens its own connection and builds its
        ' own resize helper.
        conexion_BD = ConexionBD.AbrirConexion()
        cnComunBD = conexion_BD._conexion
        clase_Redimensionar = New Redimensionar(cnComunBD, discoUsuario, procUsuario)
        clase_Color = New Colorear(cnComunBD, discoUsuario, procUsuario, Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".Formularios." & Me.GetType().ToString)
        nombreBD = obtenerNombreBD()
        DB_Usuario = "Trad_Español"
        DB_Predeterminada = discoUsuario & procUsuario

        ' A null Valor falls back to "Trad_Español". If no parameter row exists, the default set
        ' just above stays in place.
        Dim MiData As DataTableReader = conexion_BD.ConsultaBD_DataTableReader("Select valor from parametros where Codigo='IDIOMA_TRADUCCION'")
        If MiData.Read Then
            DB_Usuario = IIf(IsDBNull(MiData("Valor")), "Trad_Español", MiData("Valor"))
        End If

        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' The arguments are used only when no window exists yet. For a window that is already open
    ''' they are ignored, and the form is only brought to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDb.OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_Idiomas
        Get
            If _frm_Idiomas Is Nothing Then
                _frm_Idiomas = New frm_Idiomas(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                _frm_Idiomas.Activate()
            End If
            Return _frm_Idiomas
        End Get
    End Property

    Public Sub lanzarPrincipal()
        ' InitializeComponent sets lblIdioma's designer text, which would raise TextChanged and
        ' show the confirmation box unless the flag is off.
        ValidaModificar = False
        'Establezco las propiedades iniciales del formulario.
        InitializeComponent()

        clase_Color.ColorearFormulario(Me)
        ' The stored dimensions are read into the size fields, the form is scaled from its design
        ' size to them, and the actual resulting size is then kept as the baseline for later
        ' resizes.
        clase_Redimensionar.ObtenerDimensiones(anchoVentana, altoVentana)
        clase_Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, anchoVentana, altoVentana, True)
        anchoVentana = Me.Width
        altoVentana = Me.Height

        traducirFormularioIdioma()
        ValidaModificar = True
    End Sub

    ''' <summary>
    ''' Reads DiscoSecundario and Procesador from the first row of Parametros in
    ''' StartupPath\BBDD\Usuario.accdb. Both stay empty when the table has no rows, and the Finally
    ''' block closes the connection even if the query throws.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""

        Dim cadenaConexion As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\BBDD\Usuario.accdb"
        Dim cnUsuarios As OleDb.OleDbConnection
        cnUsuarios = New OleDb.OleDbConnection(cadenaConexion)
        cnUsuarios.Open()
        Try
            Dim conexionUsuarios As ConexionBD
            conexionUsuarios = New ConexionBD(cnUsuarios)
            Dim MiData As DataTableReader = conexionUsuarios.ConsultaBD_DataTableReader("Select * from Parametros")
            If MiData.Read Then
                disco = CStr(MiData("DiscoSecundario"))
                procesador = CStr(MiData("Procesador"))
            End If
        Finally
            cnUsuarios.Close()
        End Try
    End Sub
    Public Sub AbroConexionInformes()
        ''En esta ruta se encuentra la base de datos.
        Dim cadenaConexion As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\BBDD\Usuario.accdb"
        cnInformes = New OleDb.OleDbConnection(cadenaConexion)
    End Sub

    ''' <summary>
    ''' Returns the data source file name up to its first dot, upper-cased. For example,
    ''' "C:\Datos\Tienda.v2.accdb" gives "TIENDA". When the connection string contains "prueba" or
    ''' "instalacion" in any letter case, the connection's Database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim cBD As String
        cBD = ""
        cBD = Split(Path.GetFileName(cnComunBD.DataSource), ".")(0)

        If LCase(conexion_BD._conexion.ConnectionString).Contains("prueba") Or LCase(conexion_BD._conexion.ConnectionString).Contains("instalacion") Then
            cBD = cnComunBD.Database
        End If

        Return UCase(cBD)
    End Function

    ''' <summary>
    ''' Saves the size at the start of a drag, so ResizeEnd knows where the resize began.
    ''' </summary>
    Private Sub Form_idioma_ResizeBegin(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeBegin
        anchoVentana = Me.Width
        altoVentana = Me.Height
    End Sub

    Private Sub Form_idioma_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        ' The new size is captured, then the form is set back to the old size, then CambiarTamaño
        ' is given both. For example, a drag from 800x600 to 1000x750 passes 800, 600, 1000, 750.
        ' The size after the call becomes the next baseline.
        Dim anchoAux As Double = Me.Width
        Dim altoAux As Double = Me.Height
        Me.Width = CInt(anchoVentana)
        Me.Height = CInt(altoVentana)
        clase_Redimensionar.CambiarTamaño(Me, anchoVentana, altoVentana, anchoAux, altoAux, False)
        anchoVentana = Me.Width
        altoVentana = Me.Height
    End Sub

    ''' <summary>
    ''' Maximizing, and restoring from maximized, raise no ResizeBegin or ResizeEnd, so they are
    ''' handled here. The form goes back to the last stored size, and that size and the new size are
    ''' passed to CambiarTamaño.
    ''' </summary>
    Private Sub Form_idioma_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' The previous state has to be read before the field is overwritten. A change from Normal
        ' to Maximized or from Maximized to Normal rescales, while a change from Minimized to
        ' Normal does not.
        Dim estadoPrevio As FormWindowState = estadoVentanaPrevio
        estadoVentanaPrevio = Me.WindowState
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso estadoPrevio = FormWindowState.Maximized) Then
            Dim anchoAux As Double = Me.Width
            Dim altoAux As Double = Me.Height
            Me.Width = CInt(anchoVentana)
            Me.Height = CInt(altoVentana)
            clase_Redimensionar.CambiarTamaño(Me, anchoVentana, altoVentana, anchoAux, altoAux, False)
            anchoVentana = Me.Width
            altoVentana = Me.Height
        End If
    End Sub
    Private Sub Form_idioma_Reducir(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom1.Click
        ' From maximized, Form_idioma_Resize scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else clase_Redimensionar.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' Each zoom button and the flag show their tooltip label while the pointer moves over them and
    ''' hide it when the pointer leaves.
    ''' </summary>
    Private Sub fr_Zoom1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub
    Private Sub fr_Zoom1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub
    Private Sub fr_Zoom2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub
    Private Sub fr_Zoom2_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub
    Private Sub fr_Zoom3_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub
    Private Sub fr_Zoom3_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub
    Private Sub fr_Zoom4_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub
    Private Sub fr_Zoom4_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub
    Private Sub fr_Zoom4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub Bandera_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub
    Private Sub Bandera_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub fr_Zoom2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom2.Click
        ' Advances the colour scheme index and repaints the whole form with the new scheme.
        clase_Color.AumentarIndicecol()
        clase_Color.ColorearFormulario(Me)
    End Sub
    Private Sub fr_Zoom3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles fr_Zoom3.Click

    End Sub


    Private Sub traducirFormularioIdioma()
        ' The translation pass runs only when the active code differs from "Trad_Español". A new
        ' Idiomas object is created on each call.
        If DB_Usuario <> "Trad_Español" Then
            idiomasClase = New Idiomas
            idiomasClase.TraducirFormulario(cnComunBD, Me)
        End If
    End Sub


    Private Sub tmrIdiomas_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrIdiomas.Tick
        ' The timer disables itself, so each enabling gives a single adjustment. Frame4 ends 20
        ' pixels above lbIdiomas: with lbIdiomas.Top at 300, Frame4.Height becomes 280.
        tmrIdiomas.Enabled = False

        Frame4.Height = lbIdiomas.Top - 20
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' The shared reference is cleared before Close. FormClosing clears it again, so closing
        ' through the window frame resets it too.
        _frm_Idiomas = Nothing
        Close()
    End Sub

    Private Sub frm_Identidad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The wrapper is rebuilt from cnComunBD here, so both constructor paths end with a wrapper
        ' over the same shared connection.
        conexion_BD = New ConexionBD(cnComunBD)
        PantallaInicial()
    End Sub

    Sub PantallaInicial()
        ' The order matters. txtNuevoIdioma must be filled before CargarIdiomas reads it to add
        ' the extra tile, and the Traducciones rows must exist before tiles are built from them.
        txtNuevoIdioma.Text = ObtenerNombreTraduccion()
        CrearTraducciones()
        CargarDatosIniciales()
        ObtenerImagenFondoIdioma_M02.ObtenerImagenFondoIdioma(nombreBD, Frame4)
    End Sub

    Sub CargarDatosIniciales()
        CargarIdiomas()

        frSeleccionado.Visible = False
        ' The flag is off while the saved code is placed in lblIdioma, so loading does not ask to
        ' change language.
        ValidaModificar = False
        lblIdioma.Text = DB_Usuario

        If DB_Usuario <> "Trad_Español" Then
            cmdModificar.Visible = True
            ' The language name is appended to the button caption. lblIdioma_TextChanged later
            ' swaps this suffix in place, so the caption must keep containing DB_Usuario.
            cmdModificar.Text = cmdModificar.Text & " " & DB_Usuario
        End If

        ValidaModificar = True
    End Sub

    ''' <summary>
    ''' Returns the IDIOMA_TRADUCCION value, or an empty string when the row is missing or its Valor
    ''' is null. For a non-empty name it makes sure an XML file of that name exists under
    ''' StartupPath\bin\Idiomas.
    ''' </summary>
    Function ObtenerNombreTraduccion() As String
        Dim nombreTrad As String = ""
        Dim consulta As String = "Select * from Parametros where Codigo = 'IDIOMA_TRADUCCION'"
        Dim dataConsulta As DataTableReader = conexion_BD.ConsultaBD_DataTableReader(consulta)

        If dataConsulta.Read Then
            If IsDBNull(dataConsulta("Valor")) = False Then
                nombreTrad = dataConsulta("Valor")
            End If
        End If
        dataConsulta.Close()
        If nombreTrad.Length > 0 Then
            If File.Exists(Application.StartupPath & "\bin\Idiomas\" & nombreTrad & ".xml") = False Then
                ' File.Create makes a zero-length file and holds it open, so it is closed at once
                ' to release the handle. It throws if the bin\Idiomas folder does not exist.
                Dim Fich As FileStream = File.Create(Application.StartupPath & "\bin\Idiomas\" & nombreTrad & ".xml")
                Fich.Close()
            End If


        End If
        Return nombreTrad
    End Function

    ''' <summary>
    ''' Two independent checks run here. If Traducciones has no rows at all, the full table script
    ''' runs. If there is no 'Trad_Por_Defecto' row, the default script runs. Each reader is closed
    ''' before the next query.
    ''' </summary>
    Sub CrearTraducciones()
        Dim consulta As String = "Select * from Traducciones"
        Dim dataConsulta As DataTableReader = conexion_BD.ConsultaBD_DataTableReader(consulta)

        If dataConsulta.Read Then

        Else
            Dim sql As String = CreaTraducciones_MO1.TablaTraducciones
            sql = sql & CreaTraducciones_MO1.InsertarTraducciones

            conexion_BD.Insert_BD_Local("Traducciones", sql, "", True, "")
        End If
        dataConsulta.Close()
        consulta = "Select * from Traducciones where Codigo = 'Trad_Por_Defecto'"
        dataConsulta = conexion_BD.ConsultaBD_DataTableReader(consulta)

        If dataConsulta.Read Then

        Else
            Dim sql As String = CreaTraducciones_MO1.TablaTraducciones_Defecto
            sql = sql & CreaTraducciones_MO1.InsertarTraducciones_Defecto

            conexion_BD.Insert_BD_Local("Traducciones", sql, "", True, "")
        End If
        dataConsulta.Close()
    End Sub

    Private Sub CargarIdiomas()
        Dim i As Integer = 20
        Dim listaIdiomas As New List(Of Object)

        ' One tile is built for each distinct code except the default set. A code is used directly
        ' as a file name in bin\Idiomas for the tile image, and ".xml" is stripped from the label
        ' text. For example, code "Ingles" gives label "Ingles" and value "Ingles", with an image
        ' only if a file named "Ingles" exists there.
        Dim dataConsulta As DataTableReader = conexion_BD.ConsultaBD_DataTableReader("Select distinct(Codigo) from Traducciones where Codigo <> 'Trad_Por_defecto'")

        While dataConsulta.Read
            objPanelIdiomas = New PanelTactil.ObjetoPanel

            If IsDBNull(dataConsulta("Codigo")) = False Then
                If dataConsulta("Codigo").ToString.Length > 0 Then
                    If File.Exists(Application.StartupPath & "\bin\Idiomas\" & dataConsulta("Codigo")) Then
                        objPanelIdiomas.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\bin\Idiomas\" & dataConsulta("Codigo"))
                    End If
                End If
            End If
            objPanelIdiomas.AlineacionTextoLabel = ContentAlignment.BottomLeft
            objPanelIdiomas.ColorLetraLabel = lblTitulo.ForeColor
            objPanelIdiomas.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objPanelIdiomas.FuenteTextoBoton = New Font("Verdana", 7, FontStyle.Bold)
            objPanelIdiomas.TextoLabel = Replace(CStr(dataConsulta("Codigo")), ".xml", "")
            objPanelIdiomas.Anchor = AnchorStyles.Bottom

            objPanelIdiomas.Valor = dataConsulta("Codigo")
            objPanelIdiomas.MostrarImagen = True
            ' Every tile, including the extra one below, reports its click to ValorIdioma_Click.
            AddHandler objPanelIdiomas.ClickBoton, AddressOf ValorIdioma_Click
            listaIdiomas.Add(objPanelIdiomas)
            i = i + 1
        End While

        ' A name typed or loaded into txtNuevoIdioma gets its own tile, with no image flag, even
        ' if no Traducciones row carries that code.
        If txtNuevoIdioma.Text.Length > 0 Then
            objPanelIdiomas = New PanelTactil.ObjetoPanel
            objPanelIdiomas.AlineacionTextoLabel = ContentAlignment.BottomLeft
            objPanelIdiomas.ColorLetraLabel = lblTitulo.ForeColor
            objPanelIdiomas.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objPanelIdiomas.FuenteTextoBoton = New Font("Verdana", 7, FontStyle.Bold)
            objPanelIdiomas.TextoLabel = txtNuevoIdioma.Text
            objPanelIdiomas.Anchor = AnchorStyles.Bottom
            objPanelIdiomas.Valor = txtNuevoIdioma.Text
            AddHandler objPanelIdiomas.ClickBoton, AddressOf ValorIdioma_Click
            listaIdiomas.Add(objPanelIdiomas)
        End If

        panelIdiomas.MostrarLista(listaIdiomas)
    End Sub

    Private Sub MostrarAyuda(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click, cmdAyudaHtml.Click
        Dim archivohtml As String = ""
        ' Only the INSTALACION database passes the compiled help file name. In every case the HTML
        ' page is built from the title with spaces removed and lower-cased, so "Cambio Idiomas"
        ' opens Ayuda\cambioidiomas.html.
        If nombreBD = "INSTALACION" Then
            archivohtml = "AyudaWeb.chm"
        End If
        clase_Redimensionar.AbrirAyuda(archivohtml, Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".html")
    End Sub

    Private Sub Bandera_Click(sender As Object, e As EventArgs) Handles Bandera.Click
        ' Opens the regional settings window with the same connection, disk, processor, resize
        ' helper and active translation. A new window is created on each click.
        Dim selIdioma As New ConfRegional.frm_Principal(cnComunBD, discoUsuario, procUsuario, clase_Redimensionar, DB_Usuario)
        selIdioma.Show()
    End Sub

    Private Sub txtNuevoIdioma_GotFocus(sender As Object, e As EventArgs) Handles txtNuevoIdioma.GotFocus
        ' The text box takes the focus colour while it is being edited and goes back to the normal
        ' text box colour when it loses focus.
        txtNuevoIdioma.BackColor = clase_Color.ObtenerColor_Foco
    End Sub

    Private Sub txtNuevoIdioma_LostFocus(sender As Object, e As EventArgs) Handles txtNuevoIdioma.LostFocus
        txtNuevoIdioma.BackColor = clase_Color.ObtenercolorTextBox
    End Sub

    Private Sub lbIdiomas_SelectedIndexChanged(sender As Object, e As EventArgs)
        If ValidaReposicion Then
            If ValidaModificar Then

            End If
        End If
    End Sub

    Private Sub ValorIdioma_Click(sender As Object, valor As PanelTactil.ObjetoPanel)
        Dim obj As New PanelTactil.ObjetoPanel
        obj = valor
        ' Setting the label is what triggers the confirmation in lblIdioma_TextChanged. Clicking
        ' the tile that is already shown leaves the text unchanged, so no prompt appears.
        lblIdioma.Text = obj.TextoLabel
    End Sub

    Private Sub binding_Paint(sender As Object, e As EventArgs)
        panelIdiomas.Visible = True
    End Sub

    ''' <summary>
    ''' Runs on TextChanged, not on a click. Tile clicks, the reset after No and the delete path all
    ''' set lblIdioma.Text, so any text change asks for confirmation unless ValidaModificar is
    ''' False, as the reset after No and the delete path set it.
    ''' </summary>
    Private Sub lblIdioma_TextChanged(sender As Object, e As EventArgs) Handles lblIdioma.TextChanged
        If ValidaModificar Then
            Dim sql_valor As String = ""
            Dim sql_condic As String = ""
            Dim msg As String
            msg = "¿Desea cambiar el idioma a " & lblIdioma.Text & "?"

            Select Case MsgBox(msg, MsgBoxStyle.YesNo, "Idiomas")
                Case MsgBoxResult.Yes
                    ' Choosing "Trad_Español" writes an empty Idioma to both user tables and keeps
                    ' the Modificar button visible.
                    If lblIdioma.Text = "Trad_Español" Then
                        Dim idiomaSelec As String = ""

                        conexion_BD.Update_BD_Local("Usuarios", "Update Usuarios set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                        conexion_BD.Update_BD_Local("UsuariosOriginales", "Update UsuariosOriginales set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                        cmdModificar.Visible = True
                    Else
                        Dim idiomaSelec As String = ""

                        ' When the chosen label is the name in txtNuevoIdioma, that text is what
                        ' gets stored and downloaded. Single quotes are doubled for the SQL
                        ' literal, so "O'Neil" is written as "O''Neil".
                        If lblIdioma.Text = txtNuevoIdioma.Text Then
                            conexion_BD.Update_BD_Local("Usuarios", "Update Usuarios set Idioma='" & Replace(txtNuevoIdioma.Text, "'", "''") & "'", "", True, "", True, "", "", "", 0)
                            conexion_BD.Update_BD_Local("UsuariosOriginales", "Update UsuariosOriginales set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                            DescargarIdioma(txtNuevoIdioma.Text & ".xml")
                        Else
                            conexion_BD.Update_BD_Local("Usuarios", "Update Usuarios set Idioma='" & Replace(lblIdioma.Text, "'", "''") & "'", "", True, "", True, "", "", "", 0)
                            conexion_BD.Update_BD_Local("UsuariosOriginales", "Update UsuariosOriginales set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                            DescargarIdioma(lblIdioma.Text & ".xml")
                        End If


                        ' The caption is updated before DB_Usuario changes, because Replace needs
                        ' the old code. For example, "Modificar Ingles" becomes "Modificar
                        ' Frances" when Ingles is replaced by Frances. Replace changes every
                        ' occurrence of the old code in the caption.
                        cmdModificar.Text = Replace(cmdModificar.Text, DB_Usuario, lblIdioma.Text)
                        DB_Usuario = lblIdioma.Text
                        cmdModificar.Visible = True
                    End If
                    frSeleccionado.Visible = False
                Case Else
                    ' After No, the label goes back to the saved language without asking again.
                    ValidaModificar = False
                    lblIdioma.Text = DB_Usuario
                    ValidaModificar = True
            End Select
        End If


    End Sub

    Private Sub Modificar_Click(sender As Object, e As EventArgs) Handles cmdModificar.Click
        ' Opens the editor for the active translation code. Each click creates a new window.
        Dim FormModificarIdioma As New frm_ModificarIdioma(cnComunBD, discoUsuario, procUsuario, clase_Redimensionar, DB_Usuario)
        FormModificarIdioma.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim msg As String
        msg = "¿Desea borrar el idioma?"

        ' On Yes, only the stored Idioma columns and the form state are reset. The Traducciones
        ' rows and language files stay in place.
        Select Case MsgBox(msg, MsgBoxStyle.YesNo, "Idiomas")
            Case MsgBoxResult.Yes
                Dim idiomaSelec As String = ""

                conexion_BD.Update_BD_Local("Usuarios", "Update Usuarios set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                conexion_BD.Update_BD_Local("UsuariosOriginales", "Update UsuariosOriginales set Idioma='" & idiomaSelec & "'", "", True, "", True, "", "", "", 0)
                cmdModificar.Visible = False
                ' The flag is off while the label is reset, so the reset does not raise a second
                ' confirmation.
                ValidaModificar = False
                lblIdioma.Text = "Trad_Español"
                ValidaModificar = True
                DB_Usuario = "Trad_Español"
                frSeleccionado.Visible = False

        End Select

    End Sub

    Private Sub Frame1_Paint(sender As Object, e As EventArgs)
        Dim consulta As String = "Select * from Traducciones where codigo='Idioma_Base'"
        Dim data As DataTableReader = conexion_BD.ConsultaBD_DataTableReader(consulta)

        If data.Read Then
            Dim errores As MsgBoxResult = MsgBox(data("Valor"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub frm_Identidad_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference so that the next Instance call creates a new window.
        _frm_Idiomas = Nothing
    End Sub


    Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
        ' Shows the new translation panel and puts the cursor in the name box.
        frNuevaTraduccion.Visible = True
        txtNuevoIdioma.Focus()
    End Sub

    Private Sub cmdAceptarTraduccion_Click(sender As Object, e As EventArgs) Handles cmdAceptarTraduccion.Click
        ' An empty name is ignored and the panel stays open.
        If txtNuevoIdioma.Text.Length > 0 Then
            Dim sql As String = Idiomas_Esp.traduccionEsp_MO1.TraduccionBase
            ' The base translation script has its <Codigo> placeholder replaced with the escaped
            ' name. Existing rows for that code are deleted first, so creating the same name twice
            ' replaces its rows instead of adding duplicates.
            sql = Replace(sql, "<Codigo>", Replace(txtNuevoIdioma.Text, "'", "''"))
            conexion_BD.Delete_BD_Local("Traducciones", "", True, "Where codigo='" & Replace(txtNuevoIdioma.Text, "'", "''") & "'")
            conexion_BD.Insert_BD_Local("Traducciones", sql, "", True, "")
            If File.Exists(Application.StartupPath & "\bin\Idiomas\" & txtNuevoIdioma.Text & ".xml") = False Then
                Dim Fich As FileStream = File.Create(Application.StartupPath & "\bin\Idiomas\" & txtNuevoIdioma.Text & ".xml")
                Fich.Close()
            End If
            frNuevaTraduccion.Visible = False
            ' The window closes after saving because tiles are built only on Load. The new
            ' language shows up when the window is opened again.
            Dim resultado As MsgBoxResult = MsgBox("El idioma se guardó correctamente, ahora se cerrara la ventana y podrá abrirla de nuevo.", MsgBoxStyle.OkOnly, "Nuevo idioma")
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancelarTraduccion_Click(sender As Object, e As EventArgs) Handles cmdCancelarTraduccion.Click
        ' Hides the panel and keeps whatever was typed in the name box.
        frNuevaTraduccion.Visible = False
    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Shows the name of the running assembly in lblDll.
        lblDll.Text = Assembly.GetExecutingAssembly.GetName.Name
        lblDll.Visible = True
    End Sub
End Class
