Imports System.Data.OleDb
Imports Utilidades

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The size at drag start is the base that ScaleFormOnResize scales from.
    ''' </summary>
    Private Sub SaveFormSize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        'Nos permite almacenar en las variables el tamaño del formulario para que se pueda mover siempre con el mismo tamaño
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    Private Sub ScaleFormOnResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Dim wa As Double
        Dim hw As Double


        'Nos permite almacenar el tamaño del formulario cuando se redimensiona
        wa = Me.Width
        hw = Me.Height
        'Volvemos a colocar el tamaño correcto para los botones
        Me.Width = _baseWidth
        Me.Height = _baseHeight
        _resizer.CambiarTamaño(Me, _baseWidth, _baseHeight, wa, hw, AppSettingsLookup.EmbeddedData.ReadInt32(2052) <> 0)
        'Nos permite almacenar en las variables el tamaño del formulario para que se pueda mover siempre con el mismo tamaño
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    Private _previousWindowState As FormWindowState = FormWindowState.Normal

    ''' <summary>
    ''' This runs on every size change, including the ones set here, but only a maximized form, or one
    ''' just restored from maximized, is rescaled. Dragged resizes go through ScaleFormOnResize instead.
    ''' </summary>
    Private Sub ScaleFormWhenMaximized(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim wa As Double
        Dim hw As Double
        Dim previousState As FormWindowState = _previousWindowState
        _previousWindowState = Me.WindowState
        'Controla las redimensiones del formulario
        If Me.WindowState = FormWindowState.Maximized OrElse (Me.WindowState = FormWindowState.Normal AndAlso previousState = FormWindowState.Maximized) Then
            'Nos permite almacenar el tamaño del formulario cuando se redimensiona
            wa = Me.Width
            hw = Me.Height
            'Volvemos a colocar el tamaño correcto para los botones
            Me.Width = _baseWidth
            Me.Height = _baseHeight
            ' The last argument is always True when maximized, whatever the stored setting that
            ' the drag path reads.
            _resizer.CambiarTamaño(Me, _baseWidth, _baseHeight, wa, hw, True)
            'Nos permite almacenar en las variables el tamaño del formulario para que se pueda mover siempre con el mismo tamaño
            _baseWidth = Me.Width
            _baseHeight = Me.Height
        End If

    End Sub

    Private Sub ReduceResolutionOnClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom1.Click
        ' From maximized, ScaleFormWhenMaximized scales the contents back on the restore; ReducirResolucion would scale them twice.
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal Else _resizer.ReducirResolucion(Me)
    End Sub

    ''' <summary>
    ''' MouseMove fires for every move over the button, so the hint stays shown while the pointer is
    ''' on it. MouseLeave hides it again.
    ''' </summary>
    Private Sub ShowZoom1Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom1.MouseMove
        LblInfo_Zoom1.Visible = True
    End Sub

    Private Sub HideZoom1Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom1.MouseLeave
        LblInfo_Zoom1.Visible = False
    End Sub

    Private Sub ShowZoom2Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom2.MouseMove
        LblInfo_Zoom2.Visible = True
    End Sub

    Private Sub HideZoom2Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.MouseLeave
        LblInfo_Zoom2.Visible = False
    End Sub

    Private Sub ShowZoom3Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom3.MouseMove
        LblInfo_Zoom3.Visible = True
    End Sub

    Private Sub HideZoom3Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom3.MouseLeave
        LblInfo_Zoom3.Visible = False
    End Sub

    Private Sub ShowZoom4Info(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fr_Zoom4.MouseMove
        LblInfo_Zoom4.Visible = True
    End Sub

    Private Sub HideZoom4Info(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom4.MouseLeave
        LblInfo_Zoom4.Visible = False
    End Sub
    Private Sub NoOpZoom4Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom4.Click

    End Sub

    Private Sub ShowFlagInfo(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Bandera.MouseMove
        lblInfo_bandera.Visible = True
    End Sub

    Private Sub HideFlagInfo(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bandera.MouseLeave
        lblInfo_bandera.Visible = False
    End Sub

    Private Sub IncreaseColorAndRecolor(ByVal sender As Object, ByVal e As System.EventArgs) Handles fr_Zoom2.Click
        ' The colour index moves forward before painting, so each click shows the next colour.
        _colorer.AumentarIndicecol()
        _colorer.ColorearFormulario(Me)
    End Sub

    Private Sub NoOpZoom3Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_Zoom3.Click

    End Sub

    ''' <summary>
    ''' Translation reads its own data through _connection. This method only decides whether to call
    ''' it.
    ''' </summary>
    Private Sub LoadLanguageFromDatabase()
        'Nos permite cambiar el idioma de nuestro usuario siguiendo los registros de nuestra tabla idiomas
        Dim conex As New ConexionBD(_connection) 'creamos la conexion del objeto

        'La idea de este codigo es recuperar del usuario activo cual es su código de idioma ya que con estos datos
        'nos vamos a   recuperar todos los datos del formulario correspondiente


        'Recuperamos nuestro usuario activo: el de este equipo (disco y procesador, _helpText)
        _licenseSerial = "es-es"

        'Declaramos el datatablereader en el que recuperamos directores con ese usuario
        Dim dr As DataTableReader = conex.ConsultaBD_DataTableReader("Select * from usuarios where usuarios.codigo_usuario = '" & Replace(_helpText, "'", "''") & "'")
        If dr.Read Then 'Si encuentra su registro le asignamos su idioma
            ' A NULL idioma keeps Spanish, so translation is skipped for that user.
            _licenseSerial = IIf(IsDBNull(dr!idioma), "es-es", dr!idioma)
        End If

        ' The comparison is on the exact text, and only a code other than "es-es" loads Idiomas
        ' and translates the form.
        If _licenseSerial <> "es-es" Then
            'Llamamos a la clase idioma
            _languages = New Idiomas
            _languages.TraducirFormulario(_connection, Me)
        End If


    End Sub

    Private Sub OnLanguageTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrIdiomas.Tick
        ' The timer is switched off first, so the panel height is set only once.
        tmrIdiomas.Enabled = False

        'Colocamos el tamaño correcto del panel donde tenemos el lstidiomas(el original)
        Frame4.Height = lbIdiomas.Top - AppSettingsLookup.EmbeddedData.ReadInt32(2116)

    End Sub

End Class
