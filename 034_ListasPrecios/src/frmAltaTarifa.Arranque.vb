' Sets up the tariff form: the constructor runs the shared setup, which builds the controls,
' applies colours keyed by assembly name, path and form type, rescales the form (touch-aware), and
' translates it when the current language differs from a reference string.
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    Dim ancho As Integer
    Dim alto As Integer
    Dim EventNumber As Long
    Dim fuente As New BindingSource

    Public Sub New(codTarifa As Long)

        lanzarPrincipal()
        ' The constructor calls lanzarPrincipal before storing the tariff code, so nothing done
        ' during setup can read it.
        _idtarifamod = codTarifa
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()

        Colorear = New Utilidades.Colorear(FrmAppWeb.conn_inicio, FrmAppWeb.disco, FrmAppWeb.procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + FrmAppWeb.objvariablesBBDD.get_str_path() + Me.GetType.ToString)
        Colorear.ColorearFormulario(Me)
        FrmAppWeb.ObjCambiarTamaño.ObtenerDimensiones(ancho, alto)
        FrmAppWeb.ObjCambiarTamaño.CambiarTamaño(Me, Me.Width, Me.Height, ancho, alto, If(FrmAppWeb.objvariablesBBDD.get_l_Usa_Touch() <> 0, True, False))
        ' ancho and alto first hold the dimensions from ObtenerDimensiones, then are overwritten
        ' with the form's own resized size.
        ancho = Me.Width
        alto = Me.Height

        RedimensionarControles()
        ' frProductos takes frHijo's position, so both panels occupy the same spot.
        frProductos.Location = frHijo.Location


    End Sub
    Private Sub RedimensionarControles()

        ' Translation is skipped when the current language equals the string returned by
        ' get_Str(10).
        If FrmAppWeb.str_IdiomaActual <> FrmAppWeb.Objget_Str.get_Str(10) Then
            Idioma = New Utilidades.Idiomas
            Idioma.TraducirFormulario(FrmAppWeb.conn_inicio, Me)
        End If

    End Sub

End Class
