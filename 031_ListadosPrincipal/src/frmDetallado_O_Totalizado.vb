''' <summary>
''' Modal dialog that lets the caller pick one of two listing modes and then read the choice from
''' Totalizado_o_detallado. The constructor colours the form, rescales it and translates it when
''' needed. Button2 stores 1 and Button1 stores 2, and both close the form with OK. cmdSalir closes
''' it with Cancel and leaves the field unchanged.
''' </summary>
Public Class frmDetallado_O_Totalizado
    ''' <summary>
    ''' Stays 0 unless a choice button was pressed, so check for DialogResult OK before reading it.
    ''' </summary>
    Public Totalizado_o_detallado As Integer 'Variable para saber que listado de caja me escogen en el formulario
    Private anchoOrigen As Double
    Private altoOrigen As Double

    Public Sub New()
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        col = New UtilidadesNet.ColorearNet(con, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "-" & Me.GetType.ToString)
        col.ColorearFormulario(Me)
        tam.ObtenerDimensiones(anchoOrigen, altoOrigen)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, anchoOrigen, altoOrigen, False) 'Indicamos que no estamos en un formulario
        ' After scaling, the current size becomes the reference size kept in these fields.
        anchoOrigen = Me.Width
        altoOrigen = Me.Height
        CargarIdiomasNeteleccionado()
        colorletralabel = col.Obtenercolorletra
        colorMarcoBoton = cmdSalir.FlatAppearance.BorderColor
    End Sub

    Private Sub CargarIdiomasNeteleccionado()
        ' Translation runs only when idioma differs from "Castellano".
        If idioma = "Castellano" Then

        Else
            traductor = New UtilidadesNet.IdiomasNet
            traductor.TraducirFormulario(con, Me)
        End If
    End Sub


    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Totalizado_o_detallado = 1
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Totalizado_o_detallado = 2
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
