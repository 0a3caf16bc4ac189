' A dialog offering two choices: one button stores 1 and the other stores 2 in a public field,
' then the dialog closes with OK, while the exit button closes with Cancel. Construction builds
' the controls, colours and rescales the form through shared Principal objects, and translates it
' when the language is not Castellano.
Imports UtilidadesNet
Public Class frmSelGeneral_o_Totalizado
    ''' <summary>
    ''' Read after an OK result; a cancelled dialog leaves this field unset.
    ''' </summary>
    Public V_X_Zonas_General As Integer
    Dim anchoOrigen As Double
    Dim altoOrigen As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        Me.InitializeComponent()
        Principal.col = New ColorearNet(Principal.con, Principal.disco_num, Principal.procesador, (System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "-" & Me.GetType.ToString))
        Principal.col.ColorearFormulario(Me)
        Principal.tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        Principal.tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, False)
        ' Once scaling is applied, the form's resulting size replaces the reference dimensions.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height
        CargarIdiomasNeteleccionado()
        Principal.colorletralabel = Principal.col.Obtenercolorletra()
        ' Stores the exit button's border colour in shared state as the button frame colour.
        Principal.colorMarcoBoton = cmdSalir.FlatAppearance.BorderColor
    End Sub
    Private Sub CargarIdiomasNeteleccionado()
        ' Castellano forms stay as designed; any other language gets a new translator each time.
        If Principal.idioma <> "Castellano" Then
            Principal.traductor = New IdiomasNet
            Principal.traductor.TraducirFormulario(Principal.con, Me)
        End If
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        V_X_Zonas_General = 1
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        V_X_Zonas_General = 2
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmSelGeneral_o_Totalizado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LineaHorizontal1.ColorLinea = Principal.col.ObtenerColor_Barras
    End Sub
End Class
