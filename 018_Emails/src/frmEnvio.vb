' A form for sending emails, whose constructor colours and resizes the form, translates it and
' loads any given addresses into the recipients box. The addresses are also kept in
' mListDestinatarios. The constructor runs these steps in a fixed order after InitializeComponent,
' so that every control exists before it is styled.
Imports Utilidades
Imports BotonAyuda

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEnvio
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmrAdvertencias As System.Windows.Forms.Timer
    Friend WithEvents lblFin As System.Windows.Forms.Label
    Friend WithEvents lblCuentaEnvios As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblCorreo As System.Windows.Forms.Label
    Friend WithEvents txtNomRemitente As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents chkCondiciones As System.Windows.Forms.CheckBox
    Friend WithEvents cmdBorrarArchivo As System.Windows.Forms.Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda

#Region "VBDeclaraciones"
    'OBJETOS
    Dim ObjConexDB As ConexionBD

    'STRINGS
    Dim direccion As String
    Dim asunto As String
    Dim mensaje As String

    'LISTAS
    Dim listEmails As List(Of String)
    Dim listNomAdjuntos As List(Of String)

    'ENTEROS
    Dim NumeroEmails As Integer
    Dim TiempoEspera As Integer

    Dim objEnvio As Envio

    Friend WithEvents mThreadCarga As System.Threading.Thread
#End Region
#Region "CinitialTextBox"
    ''' <summary>
    ''' An empty list leaves the recipients box as the designer set it.
    ''' </summary>
    Public Sub New(ByVal direcciones As List(Of String))

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        objColorear = New Colorear(cnn, carpBase, Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "" & Me.GetType().ToString())
        objColorear.ColorearFormulario(Me)

        ' The form is resized from the stored dimensions, and its new size then becomes the
        ' reference for the next resize.
        tamañoForm.ObtenerDimensiones(AnchoAnterior, AltoAnterior)
        tamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, AnchoAnterior, AltoAnterior, False)
        AnchoAnterior = Me.Width
        AltoAnterior = Me.Height

        CargarIdioma()

        colorLetra = objColorear.Obtenercolorletra
        ' Read after colouring, so it holds the border colour that the colouring applied.
        colorBordeBoton = cmd_Salir.FlatAppearance.BorderColor

        'Pasar alguna dirección si viene algun email
        mListDestinatarios = direcciones

        ' A semicolon is added only after existing text, so there is no leading separator:
        ' {"a@x","b@y"} gives "a@x;b@y".
        For Each i In direcciones
            txtDirecciones.Text = IIf(txtDirecciones.Text.Length > 0, txtDirecciones.Text & ";", "") & i
        Next
    End Sub
#End Region
#Region "2CargarIdiomas"
    Private Sub CargarIdioma()
        ' Translation is skipped when no language is set, and each call creates a new Idiomas.
        If IdiomaTrad <> "" Then
            objIdiomas = New Idiomas
            objIdiomas.TraducirFormulario(cnn, Me)
        End If
    End Sub
#End Region
End Class
