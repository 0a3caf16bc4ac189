' Builds a touch panel of employee buttons from the Empleados table and returns the employee the
' user picks. Both constructors size and colour the form, load the button list from Database2
' before the form is shown, and then translate it. On Load, each button gets its click handler and
' the list is shown. A click stores the Employee in Valor and closes with OK, while the exit
' button closes with Cancel. Changing the panel's colour option saves it to Botones_Panel and to
' the shared ActivarColorBoton setting.
Imports Holders

Public Class frmEmpleados
    Private alto As Double
    Private ancho As Double
    Private listaEmpleados As List(Of Object)
    Dim objColorear As Utilidades.Colorear
    Public Valor As Object
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size)

        objColorear = New Utilidades.Colorear(Connection, Disco, Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "\" + Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)

        traducir()

    End Sub
    ''' <summary>
    ''' Same as the other constructor, but the reduced variant also sets the inner panel grid to 8
    ''' by 8 after the list is loaded.
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal reducido As Boolean)

        objColorear = New Utilidades.Colorear(Connection, Disco, Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "\" + Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)

        traducir()
        If reducido Then
            panelEmpleados.NumColumnasPanelInterno = 8
            panelEmpleados.NumFilasPanelInterno = 8
        End If

    End Sub
    Public Function CargarListaEmpleados(ByVal bd As Utilidades.ConexionBD) As List(Of Object)
        ' cont starts at 144 and grows by 4 per row, so cont Mod 12 cycles 0, 4, 8. The rows give
        ' 144 → 0, 148 → 4, 152 → 8, then 156 → 0 again.
        Dim cont As Integer = 144
        Dim lstEmpleados As New List(Of Object)
        Dim indice As Integer
        Dim strConsulta As String = "SELECT Codigo,Nombre,Imagen,IdEmpleado,Acceso,Padre,activo,ColorTexto FROM Empleados ORDER BY Nombre"
        Dim lector As DataTableReader
        Dim obj As Employee
        Dim colorLetra As Color
        Dim objpanel_Traduc As PanelTactil.ObjetoPanel
        lector = bd.ConsultaBD_DataTableReader(strConsulta)
        While lector.Read()
            'cargar colorLetra
            If lector("ColorTexto").ToString.Length > 8 Then
                colorLetra = Color.FromArgb(255, Color.FromArgb(lector("ColorTexto")))
            Else
                indice = cont Mod 12
                colorLetra = cargarColorDefecto(indice)
            End If
            obj = New Employee(lector("Codigo").ToString, lector("IdEmpleado").ToString, lector("Nombre").ToString, lector("Imagen").ToString, lector("Padre").ToString, lector("Acceso").ToString, lector("activo").ToString, 0)
            ' The caption is IdEmpleado plus at most the first five characters of the name, plus
            ' "...". Math.Min keeps Substring from throwing on short names, so "Ana" with id 7
            ' gives "7 Ana...". A null Imagen is passed as "".
            objpanel_Traduc = Nuevo_Botones(obj, "", IIf(IsDBNull(lector("Imagen")), "", lector("Imagen")), ColorBoton, ColorFondoBoton, colorLetra, lector("IdEmpleado").ToString + " " + lector("Nombre").ToString.Substring(0, Math.Min(5, lector("Nombre").ToString.Length)) + "...", False)
            lstEmpleados.Add(objpanel_Traduc)
            cont += 4
        End While
        Return lstEmpleados
    End Function
    ''' <summary>
    ''' Every listed case returns the same colour. Any index not listed leaves cRet at the default
    ''' Color value.
    ''' </summary>
    Public Function cargarColorDefecto(ByVal indice As Integer) As Color
        Dim cRet As Color
        Select Case indice
            Case 0, 4, 8
                cRet = objColorear.ObtenercolorFondoBoton
            Case 1
                cRet = objColorear.ObtenercolorFondoBoton
            Case 2
                cRet = objColorear.ObtenercolorFondoBoton
            Case 3
                cRet = objColorear.ObtenercolorFondoBoton
        End Select
        Return cRet
    End Function
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        ' The controls must exist before the form is coloured and resized. The list is loaded here
        ' so it is ready when Load runs.
        Call InitializeComponent()

        objColorear.ColorearFormulario(Me)
        FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        alto = tamaño.Height
        ancho = tamaño.Width
        listaEmpleados = CargarListaEmpleados(Database2)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
    Private Sub traducir()
        ' Translation runs only when the current language is not Spanish.
        If c_Idioma <> "Español" Then
            objIdioma.TraducirFormulario(Connection, Me)

        End If
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmEmpleados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        panelEmpleados.ColorActivado = ActivarColorBoton
        Call cargarListaEmpleados_panelEmpleados()


    End Sub
    Private Sub cargarListaEmpleados_panelEmpleados()
        For Each boton As PanelTactil.ObjetoPanel In listaEmpleados
            boton.MostrarImagen = ActivarColorBoton
            AddHandler boton.ClickBoton, AddressOf objPanel_Empleado_clickboton
        Next
        panelEmpleados.MostrarLista(listaEmpleados)
    End Sub
    Private Sub objPanel_Empleado_clickboton(ByVal sender As Object, ByVal objpanel As PanelTactil.ObjetoPanel)
        Dim objEmpleado As New PanelTactil.ObjetoPanel
        ' The panel object's Valor holds the Employee given to Nuevo_Botones. The caller reads
        ' Valor after an OK result.
        objEmpleado = objpanel
        Valor = CType(objEmpleado.Valor, Employee)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmEmpleados_Clausurar_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub panelEmpleados_ColorActivadoChanged(sender As Object, e As EventArgs) Handles panelEmpleados.ColorActivadoChanged
        ' Apostrophes in the panel text are doubled so the SQL literal stays valid. The row is
        ' matched by panel text and the form code.
        Dim orden As String = "UPDATE Botones_Panel SET ColorActivadoBotonPanel=" + CStr(panelEmpleados.ColorActivado) + " WHERE TextoPanel='" + Replace(CStr(panelEmpleados.Text), "'", "''") + "' And Codigo ='frmEmpleados'"
        Database2.Update_BD_Local("Botones_Panel", orden, PSoporte, Query, "", False, "", "", "", -1)
        ' Updating the shared setting means later openings start with the chosen colour option.
        ActivarColorBoton = panelEmpleados.ColorActivado
    End Sub
End Class
