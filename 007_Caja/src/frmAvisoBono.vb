' Builds a dialog that is colored, resized and placed at the given screen point, then translated
' unless DocumentPrefix equals IDIOMA_DEFECTO; the accept button closes it with an OK result.
Imports App

Public Class frmAvisoBono

    Dim colores As Utilidades.Colorear
    Public Sub New(posicion As Point, tamaño As Size)

        ' colores must be created before lanzarPrincipal runs, because that method colors the form
        ' with it.
        colores = New Utilidades.Colorear(Connection, BusinessName, BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & MODULO & Me.GetType.ToString)

        lanzarPrincipal(tamaño, posicion)
        Me.TraducirControles()

    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)

        InitializeComponent()

        colores.ColorearFormulario(Me)
        FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, posicion.X = 0)

        ' Position is applied after resizing, so the requested point is where the form ends up.
        Me.Top = posicion.Y
        Me.Left = posicion.X


    End Sub
    Private Sub TraducirControles()
        If DocumentPrefix <> IDIOMA_DEFECTO Then
            Languages = New Utilidades.Idiomas
            Languages.TraducirFormulario(Connection, Me)
        End If
    End Sub
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' The OK result lets a ShowDialog caller tell acceptance apart from other ways of closing.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
