' Shows a client name, an item name and its contracted, used and remaining session counts in a
' dialog that the caller positions and sizes, then reports OK or Cancel. The constructor builds,
' colours and resizes the form first, translates it next, and fills the labels last.
Imports Utilidades
Imports App

Public Class FrmConsumoBono
    Private coloreador As New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringTable.GetString(7617) & Me.GetType().ToString)
    Public Sub New(posicion As Point, tamaño As Size, nomcliente As String, nomItem As String, sesionesContratadas As Integer, sesionesconsumidas As Integer)

        ' This call is required by the designer.
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario()
        lblnomCliente.Text = nomcliente
        lblNomItem.Text = nomItem
        lblSesiones.Text = sesionesContratadas
        lblUtilizadas.Text = sesionesconsumidas
        ' For example, 10 contracted and 3 used shows 7.
        lblDisponibles.Text = sesionesContratadas - sesionesconsumidas

    End Sub


    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        coloreador.ColorearFormulario(Me)
        ' This scales from the designer's Width and Height to the requested size.
        AppGlobals.FormResizer.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub TraducirFormulario()
        If AppGlobals.DocumentPrefix <> StringTable.GetString(183) Then
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' A ShowDialog caller reads this value to learn which button closed the form.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
