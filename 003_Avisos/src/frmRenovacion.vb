' Modal renewal dialog: the constructor builds the controls first, then colours, resizes and
' translates them over the connection, in that order, so each step works on controls that already
' exist. Comprar opens the renewal page and closes the dialog; Salir only closes it.
Imports System.Data.OleDb
Imports Utilidades

''' <summary>
''' Renovación de la licencia, que abren como modal los botones Renovar de frmModCaducado y
''' frmAvisoLimite: Comprar lleva a la página de renovaciones y Salir cierra.
''' </summary>
Public Class frmRenovacion
    Inherits System.Windows.Forms.Form

    Const URL_RENOVACION As String = "http://www.renovaciones.example/nota-excepcionalucuenta"

    Friend WithEvents Label1, Label2 As Label
    Friend WithEvents cmdComprar, cmdSalir As Button

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal _tam As Redimensionar, ByVal _idioma As String)
        InitializeComponent()

        ' The colour key is the assembly name, a dot and the form's full type name.
        Dim colores As New Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        colores.ColorearFormulario(Me)

        Dim ancho, alto As Double
        _tam.ObtenerDimensiones(ancho, alto)
        ' The form is scaled from its designer Width and Height using the values read into ancho
        ' and alto.
        _tam.CambiarTamaño(Me, Width, Height, ancho, alto, False)

        Dim traductor As New Idiomas
        ' Translation runs last, so the texts it sets replace the designer texts from
        ' InitializeComponent.
        traductor.TraducirFormulario(conexion, Me)
    End Sub

    Private Sub InitializeComponent()
        Label1 = New Label With {.Name = "Label1", .Text = "RENOVACIÓN DE LA LICENCIA", .Location = New Point(8, 16), .Size = New Size(424, 24), .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 9.75!, FontStyle.Bold)}
        Label2 = New Label With {.Name = "Label2", .Text = "Pulse Comprar para consultar las condiciones de renovación.", .Location = New Point(8, 56), .Size = New Size(424, 40), .TextAlign = ContentAlignment.MiddleCenter}
        cmdComprar = New Button With {.Name = "cmdComprar", .Text = "Comprar", .Location = New Point(8, 112), .Size = New Size(140, 40), .BackColor = Color.White, .FlatStyle = FlatStyle.Flat}
        cmdSalir = New Button With {.Name = "cmdSalir", .Text = "Salir", .Location = New Point(292, 112), .Size = New Size(140, 40), .BackColor = Color.White, .FlatStyle = FlatStyle.Flat}
        ClientSize = New Size(440, 160)
        Controls.AddRange(New Control() {Label1, Label2, cmdComprar, cmdSalir})
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "frmRenovacion"
        StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub cmdComprar_Click(sender As Object, e As EventArgs) Handles cmdComprar.Click
        ' Opens the address with the system's default handler; the dialog closes whether or not
        ' that succeeds.
        Process.Start(URL_RENOVACION)
        Close()
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Close()
    End Sub
End Class
