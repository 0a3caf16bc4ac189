Imports Utilidades
Imports System.Data.OleDb

Public Class frmEspera

    ' aqui el codigo para q a cada x tiempo salte el progreso
    Dim _colores As Colorear
    Dim _tamaño As Redimensionar
    Dim _idioma As String
    Dim _fin As Boolean


    ''' <summary>
    ''' Al lanzar el formulario indicaremos si se debe cerrar automaticamente al terminar o tiene que esperar a ser cerrado antes de continuar
    ''' </summary>
    Sub New(ByVal con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, ByVal _idioma As String)

        _colores = _col
        _tamaño = _tam
        Me._idioma = _idioma

        _fin = frmPrincipal.var_Constantes.USAR_ESPERA


        ' This builds the controls, so it must run before TraducirFormulario, which works on them.
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario(con)
    End Sub

    Sub New(ByVal con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, ByVal _idioma As String, ByVal _fin As Boolean)

        _colores = _col
        _tamaño = _tam
        Me._idioma = _idioma
        Me._fin = _fin


        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario(con)
    End Sub

    Private Sub TraducirFormulario(ByVal con As Object)
        If Me._idioma <> "Español" Then
            Dim i As New Idiomas()
            i.TraducirFormulario(con, Me)
        End If

    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()

        _colores.ColorearFormulario(Me)

        _tamaño.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, frmPrincipal.var_Constantes.AJUSTAR_TAMAÑO)

        Me.Top = posicion.Y
        Me.Left = posicion.X

        Panel1.BackColor = _colores.ObtenerColor_Barras
    End Sub

    ''' <summary>
    ''' Cada vez que se dispare el evento del timer, si el progreso llega al final entonces cerramos el formulario actual
    ''' </summary>
    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrEspera.Tick
        ' solo lo cerraremos si se quiere cerrar automaticamente
        If progreso.Value = 100 Then
            ' With _fin False the bar restarts from zero, so the form stays open until
            ' FinishAndClose is called.
            If _fin = True Then
                tmrEspera.Enabled = False
                Me.Close()
            Else
                progreso.Value = 0
            End If
        Else
            ' At 250 ms per tick and steps of 5, the bar fills in 20 ticks, about 5 seconds. The
            ' step must divide 100, because a value past the Maximum of 100 throws.
            progreso.Value = progreso.Value + 5
        End If

    End Sub

    ''' <summary>
    ''' Usaremos la llamada al timer para cerrar el formulario de espera que estara abierto
    ''' </summary>
    Friend Sub FinishAndClose()
        ' Stop the timer first so no tick runs on a closing form.
        tmrEspera.Enabled = False
        Me.Close()

    End Sub

End Class
