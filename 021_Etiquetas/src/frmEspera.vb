' Shows a wait form whose progress bar a timer fills one step per tick. When the bar is full, the
' form either closes itself or restarts the bar, depending on the flag set by the constructor.
' Both constructors build, colour, resize and position the form through lanzarPrincipal, then
' translate its captions when the language is not the default. Callers can end the wait early with
' CloseWaitForm.
Imports System.Data.OleDb
Imports Utilidades
Public Class frmEspera

    Dim ObjColor As Colorear
    Dim ObjTam As Redimensionar
    Dim Idioma As String
    Dim FinEspera As Boolean

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String)
        ObjColor = _col
        ObjTam = _tam
        Idioma = _idioma
        ' With this constructor the form closes itself once the bar reaches 100.
        FinEspera = True
        lanzarPrincipal(tamaño, posicion)
        Call Traducir(con)
    End Sub

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String, _fin As Boolean)
        ObjColor = _col
        ObjTam = _tam
        Idioma = _idioma
        ' When False, the bar keeps looping from 0 and the caller must close the form, for example
        ' through CloseWaitForm.
        FinEspera = _fin
        lanzarPrincipal(tamaño, posicion)
        Call Traducir(con)
    End Sub

    Private Sub Traducir(conexion As Object)

        ' Hay que traducir
        If Idioma <> Comunes.COD_IDIOMA_DEFECTO Then
            ' Creamos objeto idioma
            Dim objIdioma As New Idiomas
            objIdioma.TraducirFormulario(CType(conexion, OleDbConnection), Me)
        End If

    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        ObjColor.ColorearFormulario(Me)
        ' Scales the form from its designer size to the requested size.
        ObjTam.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub


    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        ' Each tick adds one until the value reaches 100.
        If progreso.Value = 100 Then
            If FinEspera = True Then
                Me.tmrEspera.Enabled = False
                Me.Close()
            Else
                ' hay que volver a cargar la barra
                progreso.Value = 0
            End If
        Else
            progreso.Value = progreso.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Método para continuar con el proceso
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub CloseWaitForm()
        ' The timer is stopped first so that no further Tick runs while the form is closing.
        Me.tmrEspera.Enabled = False
        Me.Close()
    End Sub
End Class
