Imports System.Data.OleDb

''' <summary>
''' Ajusta el tamaño de los formularios: los lleva del tamaño con el que se diseñaron al del área de
''' trabajo de la pantalla y los vuelve a escalar cuando el usuario los amplía o reduce.
''' </summary>
Public Class Redimensionar
    Private _conexion As OleDbConnection
    Private _disco As String
    Private _proc As String

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String)
        _conexion = conexion
        _disco = disco
        _proc = proc
    End Sub

    ' Cómo dibujan sus recuadros los paneles táctiles de los mantenimientos (045_Secciones): letra, etiqueta,
    ' alineación, imagen y anclaje como los dibuja 041_Precios; SIN_IMPRESORA, la impresora de una sección
    ' sin ella; el ancho y el umbral de color, sin valor conocido.
    Public Const SIN_IMPRESORA As Integer = 0
    Public ReadOnly Property oAnchoBoton As Integer = 0
    Public ReadOnly Property tamañoLetra As Integer = 17
    Public ReadOnly Property EstiloFuente As FontStyle = FontStyle.Regular
    Public ReadOnly Property VisibleLabelBoton As Boolean = True
    Public ReadOnly Property oAlineacionTextoBoton As ContentAlignment = ContentAlignment.MiddleCenter
    Public ReadOnly Property modoTamañoImagen As PictureBoxSizeMode = PictureBoxSizeMode.Zoom
    Public ReadOnly Property VisibleImagenBoton As Boolean = False
    Public ReadOnly Property oAnchoFijoBoton As AnchorStyles = AnchorStyles.None
    ''' <summary>Un color guardado de esta longitud o menos no está establecido.</summary>
    Public ReadOnly Property colorSinEstablecer As Integer = 0

    ''' <summary>Devuelve el ancho y el alto del área de trabajo de la pantalla.</summary>
    Public Sub ObtenerDimensiones(ByRef ancho As Double, ByRef alto As Double)
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ancho = area.Width
        alto = area.Height
    End Sub

    ''' <summary>
    ''' Lleva el formulario del tamaño ancho x alto al tamaño nuevoAncho x nuevoAlto: el formulario
    ''' toma el tamaño nuevo y cada control escala su posición y su tamaño en la misma proporción;
    ''' con cambiarFuente también sus letras.
    ''' </summary>
    Public Sub CambiarTamaño(ByVal form As Form, ByVal ancho As Double, ByVal alto As Double, ByVal nuevoAncho As Double, ByVal nuevoAlto As Double, Optional ByVal cambiarFuente As Boolean = False)
        If ancho <= 0 OrElse alto <= 0 OrElse nuevoAncho <= 0 OrElse nuevoAlto <= 0 Then Return
        Dim fx As Double = nuevoAncho / ancho
        Dim fy As Double = nuevoAlto / alto
        ' Se toman los límites de todos los controles antes de cambiar el formulario, porque al
        ' cambiarlo los anclados se mueven solos.
        Dim limites As New List(Of KeyValuePair(Of Control, Rectangle))
        TomarLimites(form, limites)
        form.SuspendLayout()
        If form.WindowState = FormWindowState.Normal Then form.Size = New Size(CInt(nuevoAncho), CInt(nuevoAlto))
        For Each par In limites
            Dim r As Rectangle = par.Value
            par.Key.SetBounds(CInt(r.Left * fx), CInt(r.Top * fy), CInt(r.Width * fx), CInt(r.Height * fy))
            If cambiarFuente Then
                Dim tamFuente As Single = CSng(par.Key.Font.Size * Math.Min(fx, fy))
                If tamFuente > 0 Then par.Key.Font = New Font(par.Key.Font.FontFamily, tamFuente, par.Key.Font.Style)
            End If
        Next
        form.ResumeLayout()
    End Sub

    ''' <summary>Escala la posición y el tamaño de cada control del formulario por fx y fy, y sus letras por fFuente.</summary>
    Public Sub CambiarTamañoHijos(ByVal form As Form, ByVal fx As Double, ByVal fy As Double, ByVal fFuente As Double)
        Dim limites As New List(Of KeyValuePair(Of Control, Rectangle))
        TomarLimites(form, limites)
        For Each par In limites
            Dim r As Rectangle = par.Value
            par.Key.SetBounds(CInt(r.Left * fx), CInt(r.Top * fy), CInt(r.Width * fx), CInt(r.Height * fy))
            If fFuente > 0 Then par.Key.Font = New Font(par.Key.Font.FontFamily, CSng(par.Key.Font.Size * fFuente), par.Key.Font.Style)
        Next
    End Sub

    Private Sub TomarLimites(ByVal contenedor As Control, ByVal limites As List(Of KeyValuePair(Of Control, Rectangle)))
        For Each ctl As Control In contenedor.Controls
            limites.Add(New KeyValuePair(Of Control, Rectangle)(ctl, ctl.Bounds))
            TomarLimites(ctl, limites)
        Next
    End Sub

    ''' <summary>
    ''' Ampliación/reducción: un formulario maximizado vuelve a su tamaño normal con sus controles
    ''' reducidos en proporción; uno normal se maximiza (su evento Resize lo vuelve a escalar).
    ''' </summary>
    Public Sub ReducirResolucion(ByVal form As Form)
        If form.WindowState = FormWindowState.Maximized Then
            Dim ancho As Double = form.Width
            Dim alto As Double = form.Height
            form.WindowState = FormWindowState.Normal
            CambiarTamaño(form, ancho, alto, form.Width, form.Height, True)
        Else
            form.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Abre la ayuda: la página de la ruta con el sufijo del tema antes de su extensión si existe,
    ''' y si no la de la ruta tal cual.
    ''' </summary>
    Public Sub AbrirAyuda(ByVal tema As String, ByVal ruta As String)
        Dim conTema As String = IO.Path.Combine(IO.Path.GetDirectoryName(ruta), IO.Path.GetFileNameWithoutExtension(ruta) & tema & IO.Path.GetExtension(ruta))
        If tema <> "" AndAlso IO.File.Exists(conTema) Then
            Process.Start(conTema)
        ElseIf IO.File.Exists(ruta) Then
            Process.Start(ruta)
        End If
    End Sub
End Class
