' Shows a form that the caller sizes and places, and that sets a DialogResult when it closes. The
' constructor builds the controls, colors them, scales the form and places it, then translates it.
' Each button stores a DialogResult read from embedded data, then closes the form.
Imports Utilidades
Imports App

Public Class frmProcesoIrreversible
    Private coloreador As New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name + StringTable.GetString(7617) + Me.GetType().ToString)

    ''' <summary>
    ''' Constructor ajustado
    ''' </summary>
    Public Sub New(ByVal posicion As Point, ByVal tamaño As System.Drawing.Size)
        ' InitializeComponent runs inside lanzarPrincipal, so Traduccion must come after this call
        ' to find the controls it translates.
        lanzarPrincipal(tamaño, posicion)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Traduccion()
    End Sub

    ''' <summary>
    ''' ajusta el formulario a la pantalla/padre
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As System.Drawing.Size, ByVal posicion As Point)
        Call InitializeComponent()
        coloreador.ColorearFormulario(Me)
        ' Scales from the designer Width and Height, so it needs InitializeComponent to have run
        ' first.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, EmbeddedData.ReadInt32(35436) <> 0)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub Traduccion()
        ' On a prefix mismatch, a new Idiomas replaces the shared AppGlobals.Languages instance.
        If AppGlobals.DocumentPrefix <> StringTable.GetString(183) Then
            AppGlobals.Languages = New Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub


    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' The caller reads this value once Close returns.
        Me.DialogResult = CType(EmbeddedData.ReadInt32(35776), DialogResult)
        Me.Close()
    End Sub


    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Me.DialogResult = CType(EmbeddedData.ReadInt32(35780), DialogResult)
        Me.Close()
    End Sub
End Class
