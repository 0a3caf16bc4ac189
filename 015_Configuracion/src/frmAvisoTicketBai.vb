' Shows a notice form whose colours, size, position and translation come from the caller's
' settings. The constructor stores the connection, disk and process and builds the colour helper.
' It then calls lanzarPrincipal to create, colour, resize and place the controls. Only after that
' does it call cargarIdioma, so the translation finds the controls already created. On load the
' background is replaced with the bar colour, and the exit button closes the form.
Imports System.Data.OleDb
Imports Helpers
Imports Utilidades
Imports Utilidades.Idiomas
Imports Utilidades.Mensajes

Public Class frmAvisoTicketBai

    Private colores As Colorear
    Private conexion As OleDbConnection
    Private conexArticulos As OleDbConnection
    Private redimen As Redimensionar
    Private vg As New VariablesIniciales
    Private desplazamientoX As Double
    Private desplazamientoY As Double
    Private disco As String
    Private proceso As String
    Private Directorio As String
    Private origen As String
    Private idioma As Idiomas
    Private tituloAviso As String

    ' ********************************************************************************************
    ' ***** Constructor del formulario
    ' ********************************************************************************************
    Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String,
        ByVal posicion As Point, tamañofORM As Size)

        Me.conexion = conexion
        Me.disco = disco
        Me.proceso = proc
        Me.Directorio = CStr(Me.disco) & Me.proceso
        'Recogemos el idioma actual
        Me.origen = idiomaTrad

        Me.redimen = tamaño
        ' The colour helper is keyed by the assembly name plus the form's type name, and it must
        ' exist before lanzarPrincipal uses it.
        colores = New Utilidades.Colorear(conexion, Me.disco, Me.proceso, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        lanzarPrincipal(tamañofORM, posicion)
        cargarIdioma()

    End Sub

    Private Sub cargarIdioma()
        ' Translation is skipped when the language received equals entry 150 of the string table.
        If origen <> StringTable.GetString(150) Then
            idioma = New Utilidades.Idiomas()
            idioma.TraducirFormulario(conexion, Me)

        End If

    End Sub


    ' ********************************************************************************************
    ' ***** Rutina que se desencaden al cargar el formulario
    ' ********************************************************************************************
    Sub lanzarPrincipal(tamaño As Size, posicion As Point)

        InitializeComponent()

        Colores.ColorearFormulario(Me)

        ' Scales from the designer size to the size passed in, so InitializeComponent must run
        ' first to give Width and Height their designer values.
        Me.redimen.CambiarTamaño(Me, Me.Width, Me.Height, CDbl(tamaño.Width), CDbl(tamaño.Height), True)

        ' Without a manual start position, Windows would ignore the Location set next.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = posicion

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub frmAvisoTicketBai_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Runs after ColorearFormulario, so this bar colour replaces whatever background that call
        ' set.
        Me.BackColor = colores.ObtenerColor_Barras

    End Sub

End Class
