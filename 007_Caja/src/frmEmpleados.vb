' Lets the user pick one or more employees from a touch panel whose items are loaded from the
' database when the form is built. Each constructor first sizes, colors and positions the form,
' then translates it and sets the mode flags that Load and the click handler read later. Load lays
' out the controls and fills the panel. Clicking an item appends its person record to Valor, which
' the caller reads after the dialog closes. The close buttons return Abort, and opening employee
' management returns Retry.
Imports App

Public Class frmEmpleados

    Dim scrEmp As Double
    Dim scrTo As Double
    Dim VentasMultiempleados As Boolean
    Dim LupaEmp As Boolean = False
    ''' <summary>
    ''' Loaded once, as a field initializer that runs before any constructor body; both the full
    ''' list and the name filter draw on it.
    ''' </summary>
    Dim ListaObjetos As List(Of Object) = AppGlobals.LoadPanelItems(AppGlobals.Database)
    ''' <summary>
    ''' Holds the chosen records in click order, and clicking the same item twice adds it twice.
    ''' </summary>
    Public Valor As New List(Of Object)
    ''' <summary>
    ''' Also a field initializer, so it already exists when lanzarPrincipal calls
    ''' ColorearFormulario.
    ''' </summary>
    Dim _ColorearForm As Utilidades.Colorear = New Utilidades.Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringTable.GetString(7617) & Me.GetType().ToString())
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    ''' <summary>
    ''' In this mode the multi-employee flag comes from embedded configuration instead of an
    ''' argument.
    ''' </summary>
    Public Sub New(posicion As Point, tamaño As Size)

        Me.lanzarPrincipal(tamaño, posicion)


        Me.Verificar_Idioma_del_formulario_abierta()
        Me.cmdSalir.Visible = (EmbeddedData.ReadInt32(23008) <> 0)
        VentasMultiempleados = (EmbeddedData.ReadInt32(23012) <> 0)
    End Sub

    Public Sub New(posicion As Point, tamaño As Size, VentasMultiEmpleado As Boolean)

        Me.lanzarPrincipal(tamaño, posicion)

        Me.Verificar_Idioma_del_formulario_abierta()
        ' In multi-employee mode Continuar takes the place of Salir.
        If VentasMultiEmpleado Then
            Me.cmdContinuar.Location = Me.cmdSalir.Location
            Me.cmdContinuar.Visible = (EmbeddedData.ReadInt32(23020) <> 0)
            Me.cmdSalir.Visible = (EmbeddedData.ReadInt32(23024) <> 0)
        End If
        VentasMultiempleados = VentasMultiEmpleado



    End Sub
    ''' <summary>
    ''' Same as the previous constructor; Lupa is stored for Load, which then switches the panel to
    ''' a 5 by 4 grid.
    ''' </summary>
    Public Sub New(posicion As Point, tamaño As Size, VentasMultiEmpleado As Boolean, Lupa As Boolean)

        Me.lanzarPrincipal(tamaño, posicion)

        Me.Verificar_Idioma_del_formulario_abierta()
        If VentasMultiEmpleado Then
            Me.cmdContinuar.Location = Me.cmdSalir.Location
            Me.cmdContinuar.Visible = (EmbeddedData.ReadInt32(23032) <> 0)
            Me.cmdSalir.Visible = (EmbeddedData.ReadInt32(23036) <> 0)
        End If
        VentasMultiempleados = VentasMultiEmpleado

        LupaEmp = Lupa

    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        ' Controls must exist before they are colored and resized, so this comes first; the
        ' position is applied last.
        Me.InitializeComponent()
        _ColorearForm.ColorearFormulario(Me)
        ' Cambiar tamaño de pantalla
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, EmbeddedData.ReadInt32(22280) <> 0)

        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub

    Private Sub Verificar_Idioma_del_formulario_abierta()

        ' Only forms whose language is not Spanish are translated, using the shared connection.
        If AppGlobals.DocumentPrefix <> "Español" Then
            Dim _Idioma As Utilidades.Idiomas = AppGlobals.Languages

            _Idioma.TraducirFormulario(AppGlobals.Connection, Me)
        End If

    End Sub

    Private Sub cmdSalir_Click(sender As System.Object, e As System.EventArgs) Handles cmdSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()


    End Sub

    Private Sub frmEmpleados_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The label, picture and text box are chained right to left so each touches the next; with
        ' Panel1.Width 400 the text box sits at 110.
        txtnomEmp.Left = (Panel1.Width / 4 + 10)
        PictureBox1.Left = txtnomEmp.Left - PictureBox1.Width
        Label2.Left = PictureBox1.Left - Label2.Width


        If LupaEmp Then
            Label3.Visible = True


            Label10.Location = Label3.Location
            panelEmpleados.Top = Label10.Top + Label10.Height
            cmdSalir.Image = ImageHolder.Instance
            panelEmpleados.NumColumnasPanelInterno = 5
            panelEmpleados.NumFilasPanelInterno = 4
        End If

        panelEmpleados.ColorActivado = AppGlobals.UseBarcodeScanner
        Panel3.BackColor = fr_Empleados.BackColor
        ' Panel3 covers the employee panel down to the bottom of cmdSalir and is shown only when
        ' there are no pending items.
        Panel3.Location = panelEmpleados.Location
        Panel3.Width = panelEmpleados.Width
        Panel3.Height = Me.cmdSalir.Top + Me.cmdSalir.Height - Panel3.Top
        Mostar_EmpleadosLista()
        If AppGlobals.PendingItems.Count = 0 Then
            Panel3.Visible = True
        End If
    End Sub
    Private Sub Mostar_EmpleadosLista()
        For Each Empl As PanelTactil.ObjetoPanel In ListaObjetos
            Empl.MostrarImagen = (AppGlobals.UseBarcodeScanner = True)

            ' Removing before adding keeps one handler per item even though this runs again each
            ' time the filter is cleared.
            RemoveHandler Empl.ClickBoton, AddressOf Empleados_ClickBoton
            AddHandler Empl.ClickBoton, AddressOf Empleados_ClickBoton
        Next

        panelEmpleados.MostrarLista(ListaObjetos)
    End Sub
    Private Sub Empleados_ClickBoton(ByVal sender As Object, ByVal objeto As PanelTactil.ObjetoPanel)

        Dim ObjectPanel As New PanelTactil.ObjetoPanel
        ObjectPanel = objeto
        ' Items that carry no person record give Nothing here.
        Dim Sln As AppGlobals.PersonRecord = ObjectPanel.Valor
        ' In multi-employee mode even Nothing is added, and the form still closes.
        If Sln Is Nothing AndAlso Not VentasMultiempleados Then Exit Sub
        Valor.Add(Sln)

        ' One click ends multi-employee selection; it returns Abort like the other close buttons,
        ' so the caller tells them apart by what Valor holds.
        If VentasMultiempleados = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()

        Else
            Me.lblEmpSeleccionados.Visible = True
            ' Unit is cut to at most its first two characters. The label text always ends
            ' with a comma.
            Me.lblEmpSeleccionados.Text = Me.lblEmpSeleccionados.Text & Sln.Name & " " & Sln.Unit.Substring(0, Math.Min(2, Sln.Unit.Length)) & ","
        End If
    End Sub
    Private Sub cmdContinuar_Click(sender As System.Object, e As System.EventArgs) Handles cmdContinuar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub


    Private Sub panelEmpleados_ColorActivadoChanged(ByVal sender As Object, e As EventArgs) Handles panelEmpleados.ColorActivadoChanged
        ' The Boolean is concatenated as its text ("True" or "False") and written to every row of
        ' the table, since there is no WHERE clause; the global is then updated so later list
        ' displays show or hide images to match.
        Dim Sql As String = "UPDATE xml_Configuracion_Modulos SET codpanel='" & panelEmpleados.ColorActivado & "'"
        AppGlobals.Database.Update_BD_Local(StringTable.GetString(31902), Sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "", EmbeddedData.ReadInt32(22980) <> 0, "", "", "", EmbeddedData.ReadInt32(22984))

        AppGlobals.UseBarcodeScanner = panelEmpleados.ColorActivado

    End Sub

    Private Sub cmdAbrirEmpleados_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbrirEmpleados.Click

        Dim Frm As Empleados.frm_Principal = Empleados.frm_Principal.Instance(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.FormResizer, AppGlobals.DocumentPrefix)
        Frm.Show()
        ' Retry tells the caller that the employee management form was opened instead of a
        ' selection being made.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()

    End Sub




    Private Sub frmEmpleados_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    End Sub

    Private Sub txtnomEmp_TextChanged(sender As Object, e As EventArgs) Handles txtnomEmp.TextChanged
        ' The list is filtered only past two characters, and case is ignored, so "ana" matches
        ' "Mariana"; shorter text restores the full list.
        If txtnomEmp.Text.Length > 2 Then
            Dim objt As New List(Of Object)
            For Each Empl As PanelTactil.ObjetoPanel In ListaObjetos
                Dim Sln As AppGlobals.PersonRecord = Empl.Valor
                If Sln Is Nothing Then Continue For
                If Sln.Name.ToString.ToLower.Contains(txtnomEmp.Text.ToLower) Then
                    objt.Add(Empl)
                End If
            Next
            For Each objEmpl As PanelTactil.ObjetoPanel In objt
                objEmpl.MostrarImagen = (AppGlobals.UseBarcodeScanner = True)
                RemoveHandler objEmpl.ClickBoton, AddressOf Empleados_ClickBoton
                AddHandler objEmpl.ClickBoton, AddressOf Empleados_ClickBoton
            Next
            panelEmpleados.MostrarLista(objt)
        Else
            Mostar_EmpleadosLista()
        End If
    End Sub
End Class
