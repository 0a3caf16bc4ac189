' Shows a wait window whose progress bar a timer advances until it reaches 100, then either closes
' the window or restarts the bar, depending on _fin. Each constructor builds the form through
' lanzarPrincipal and then translates it. Callers can end it early with salir.
Imports Utilidades

Public Class frmEspera
    Dim _col As Colorear
    Dim _tam As Redimensionar
    Dim _idioma As String
    Dim _fin As Boolean
    Sub New(con As OleDb.OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String)
        Me._col = _col
        Me._tam = _tam
        ' _fin is True, so this window closes once
        ' the bar fills.
        Me._fin = True
        Me._idioma = _idioma
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario(con)
    End Sub

    ''' <summary>
    ''' Passing _fin as False makes the bar loop until salir is called.
    ''' </summary>
    Sub New(con As OleDb.OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String, _fin As Boolean)
        Me._col = _col
        Me._tam = _tam
        Me._idioma = _idioma
        Me._fin = _fin
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario(con)
    End Sub

    Private Sub TraducirFormulario(con)
        ' The language check is an exact string match, so only "Español" skips translation.
        If _idioma <> "Español" Then
            Dim Traduccion As New Utilidades.Idiomas
            Traduccion.TraducirFormulario(con, Me)
        End If
    End Sub


    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)

        InitializeComponent()

        _col.ColorearFormulario(Me)
        _tam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
        Panel1.BackColor = _col.ObtenerColor_Barras()
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        ' Starting from 0, ten ticks reach 100, and the eleventh tick closes or resets.
        If progreso.Value = 100 Then
            If _fin Then
                ' Set to False, stopping the timer so no tick runs after Close.
                tmrEspera.Enabled = False
                Me.Close()
            Else
                progreso.Value = 0
            End If
        Else
            progreso.Value += 10
        End If
    End Sub

    Friend Sub salir()
        tmrEspera.Enabled = False
        Me.Close()
    End Sub

End Class
