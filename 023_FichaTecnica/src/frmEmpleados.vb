' Lists the rows of EmpleadosFT as touch buttons and returns the one the user picks. The
' constructor stores its inputs, then builds, colours, resizes, places and translates the form.
' Load applies the saved button-highlight setting and fills the panel with one button per row,
' each carrying a ValoEmpleado. A click copies that employee's code into Valor and closes with OK,
' so callers read Valor after an OK result.
Imports System.Data.OleDb
Imports Utilidades.Idiomas

Partial Public Class frmEmpleados

    ''' <summary>
    ''' The fields must be assigned before lanzarPrincipal, because the colouring uses the
    ''' connection, disk and process values and the sizing uses the resizer. Translation runs
    ''' afterwards so the controls already exist.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal redimensiona As Utilidades.Redimensionar, ByVal idiomaUtilizar As String, ByVal reducido As Boolean)
        'Inicializar el formulario:
        discoExe = disco
        procExe = proc
        conexionBD = conexion
        objRedimen = redimensiona
        idioma = idiomaUtilizar


        'Lanzamos el formulario principal
        lanzarPrincipal(tamaño, posicion)

        TraducirFormulario()

        If reducido Then
            panelEmpleados.NumFilasPanelInterno = 4
        End If
    End Sub

    ''' <summary>
    ''' Colours the form with a key made of the assembly name plus the full type name. It then
    ''' scales the form from its designer size to the requested size.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()

        'Coloreamos los obtejos del formulario
        objColor = New Utilidades.Colorear(conexionBD, discoExe, procExe, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType.ToString)
        objColor.ColorearFormulario(Me)

        'Redimensionamos el formulario
        objRedimen.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)

        'Colocamos el formulario en su sitio:
        Me.Top = posicion.Y
        Me.Left = posicion.X

    End Sub

    ''' <summary>
    ''' Any language other than the exact text Español triggers translation through the shared
    ''' connection.
    ''' </summary>
    Private Sub TraducirFormulario()
        'Traducimos el idioma del formulario si es necesario
        If idioma <> "Español" Then
            traducir = New Utilidades.Idiomas
            traducir.TraducirFormulario(conexionBD, Me)
        End If
    End Sub

    Private c_alto As Double
    Private preColor As Double
    Private selecc As Boolean
    Private rec As Boolean = False
    Private objColor As Utilidades.Colorear
    Private objRedimen As Utilidades.Redimensionar
    Private idioma As String
    Private traducir As Utilidades.Idiomas
    Private conexionBD As OleDbConnection

    Private discoExe As String
    Private procExe As String
    Private ConeBD As Utilidades.ConexionBD

    ''' <summary>
    ''' Stays 0 until an employee button is clicked, so closing with Cancel leaves it unchanged.
    ''' </summary>
    Private _valor As Long = 0
    Private MouseEnJButonColor As Boolean = True

    Public Property Valor() As Long
        Get
            Return _valor
        End Get
        Set(ByVal value As Long)
            _valor = value
        End Set
    End Property

    Private Sub objBt_Cancelar_Click(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmEmpleados_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ConeBD = New Utilidades.ConexionBD(conexionBD)

        Dim tabla1 As DataTableReader = ConeBD.ConsultaBD_DataTableReader("Select ColorBotonActivado From Parámetros")
        ' Only the first row of Parámetros is read. A null value falls back to True, and with no
        ' row the default True is kept.
        If tabla1.Read Then
            MouseEnJButonColor = IIf(IsDBNull(tabla1.Item("ColorBotonActivado")), True, tabla1.Item("ColorBotonActivado"))
        End If
        panelEmpleados.ColorActivado = MouseEnJButonColor

        CargarEmpleados()

    End Sub

    ''' <summary>
    ''' Column positions are fixed: 0 is the code, 5 and 6 form the label, 8 is the button colour
    ''' and 10 is the image file name. The whole list is handed to panelEmpleados in one call.
    ''' </summary>
    Private Sub CargarEmpleados()
        Dim i As Integer = 1
        Dim lstObjetos As New List(Of Object)

        Dim tablaPro As DataTableReader = ConeBD.ConsultaBD_DataTableReader("select * from EmpleadosFT")
        While tablaPro.Read
            objPanel_Empleado = New PanelTactil.ObjetoPanel

            If IsDBNull(tablaPro.Item(10)) = False Then 'Comprobamos que el campo de la imagen nos devuelve algun nombre
                If tablaPro.Item(10).ToString.Length > 0 Then
                    ' The image is looked up in the Recursos folder beside the executable. A null
                    ' or empty name, or a missing file, leaves the button without a picture.
                    If System.IO.File.Exists(Application.StartupPath + "\Recursos\" & tablaPro.Item(10)) Then 'Valoramos que la imagen este en el directorio
                        objPanel_Empleado.ImagenPictureBox = Image.FromFile(Application.StartupPath + "\Recursos\" & tablaPro.Item(10))
                    End If
                End If

            End If

            If tablaPro.Item(8).ToString.Length > 0 Then
                ' Column 8 holds a packed ARGB integer. The outer call forces the alpha to 255, so
                ' a stored value with alpha 0 still gives an opaque colour.
                objPanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(tablaPro.Item(8)))
            Else
                ' Rows without a colour cycle through four shades by row count. The first row
                ' gives 1 (ObtenercolorZoom3), the fourth gives 0 (ObtenercolorZoom4), and the
                ' fifth gives 1 again.
                Dim val As Integer = i Mod 4
                objPanel_Empleado.ColorBoton = ColorPorNumero(val)
            End If
            objPanel_Empleado.AlineacionTextoLabel = ContentAlignment.TopCenter
            objPanel_Empleado.ColorLetraLabel = Label10.ForeColor
            objPanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.Zoom
            objPanel_Empleado.FuenteTextoBoton = New Drawing.Font("Arial", 14.25, FontStyle.Regular)

            objPanel_Empleado.TextoLabel = tablaPro.Item(5) & " " & tablaPro.Item(6)
            objPanel_Empleado.Anchor = AnchorStyles.Left Or AnchorStyles.Right
            ' Keeps the text of columns 0, 5, 6, 10, 13, 4 and 9, in the order of the
            ' constructor's parameters.
            Dim objVal As New ValoEmpleado(tablaPro.Item(0).ToString, tablaPro.Item(5).ToString, tablaPro.Item(6).ToString, tablaPro.Item(10).ToString, tablaPro.Item(13).ToString, tablaPro.Item(4).ToString, tablaPro.Item(9).ToString)
            objPanel_Empleado.Valor = objVal

            AddHandler objPanel_Empleado.ClickBoton, AddressOf objPanel_Empleado_ClickBoton
            lstObjetos.Add(objPanel_Empleado)
            i += 1
        End While

        panelEmpleados.MostrarLista(lstObjetos)
    End Sub

    ''' <summary>
    ''' Maps 0 to 3 onto the four zoom colours in reverse order: 0 gives ObtenercolorZoom4 and 3
    ''' gives ObtenercolorZoom1.
    ''' </summary>
    Private Function ColorPorNumero(val As Object) As Color
        Select Case val
            Case 0
                Return objColor.ObtenercolorZoom4
            Case 1
                Return objColor.ObtenercolorZoom3
            Case 2
                Return objColor.ObtenercolorZoom2
            Case 3
                Return objColor.ObtenercolorZoom1
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' The code text is converted to Long when it is assigned to Valor, so it must hold a number.
    ''' </summary>
    Private Sub objPanel_Empleado_ClickBoton(sender As Object, objPanel As PanelTactil.ObjetoPanel)
        Dim objPBoton As New PanelTactil.ObjetoPanel
        objPBoton = objPanel
        Dim val As ValoEmpleado = objPBoton.Valor
        Valor = val.codEmp

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Read-only string snapshot of one employee row, attached to each button as its value.
    ''' </summary>
    Private Class ValoEmpleado
        Private cod As String
        Private empNombre As String
        Private empApellidos As String
        Private empImagen As String
        Private empColor As String
        Private empReferencia As String
        Private empTelefono As String

        Sub New(codEmp As String, Nombre As String, Apellidos As String, Imagen As String, color As String, Referencia As String, Telefono As String)
            cod = codEmp
            empNombre = Nombre
            empApellidos = Apellidos
            empImagen = Imagen
            empColor = color
            empReferencia = Referencia
            empTelefono = Telefono
        End Sub

        Public ReadOnly Property codEmp() As String
            Get
                Return cod
            End Get
        End Property

        Public ReadOnly Property nombreEmp() As String
            Get
                Return empNombre
            End Get
        End Property

        Public ReadOnly Property ApellidoEMp() As String
            Get
                Return empApellidos
            End Get
        End Property

        Public ReadOnly Property ReferenciaEmp() As String
            Get
                Return empReferencia
            End Get
        End Property

        Public ReadOnly Property ImagenEmp() As String
            Get
                Return empImagen
            End Get
        End Property

        Public ReadOnly Property ColorEmp() As String
            Get
                Return empColor
            End Get
        End Property

        Public ReadOnly Property TelefonoEmp() As String
            Get
                Return empTelefono
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same exit as the cancel button: a Cancel result, with Valor left as it was.
    ''' </summary>
    Private Sub objPanel_Salir_ClickBoton(sender As Object, e As EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub panelEmpleados_ColorActivadoChanged(sender As Object, e As EventArgs) Handles panelEmpleados.ColorActivadoChanged
        ' The boolean becomes the text True or False in the statement. With no WHERE clause, every
        ' row of Parámetros is updated.
        Dim consultaUpdate As String = "UPDATE Parámetros SET ColorBotonActivado=" + CStr(panelEmpleados.ColorActivado) + ";"
        ConeBD.Update_BD_Local("Parámetros", consultaUpdate, "", False, "", False, "", "", "", 0)
        ' Keeps the field in step with the panel after the write.
        MouseEnJButonColor = panelEmpleados.ColorActivado
    End Sub
End Class
