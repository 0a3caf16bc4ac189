' Shows a customer's debt amount, passed in by the caller, in a dialog sized and placed by the
' caller, and returns OK or Cancel. The constructor creates the colouring helper first, then
' builds and places the controls, then translates them. A second amount from
' CurrentSale.TieneDeuda appears in Panel6 only when that call returns True.
Imports Utilidades
Imports App

Public Class frmInfoDeuda
    Private codCliente As Long
    Private nomCliente As String
    Private objColores As Colorear

    Public Sub New(posicion As Point, tamaño As Size, codCliente As Long, nomCliente As String, importeDeuda As Double)
        ' This must come before lanzarPrincipal, which uses objColores right after
        ' InitializeComponent.
        objColores = New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "->" & Me.GetType.ToString)

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        lanzarPrincipal(tamaño, posicion)
        cambiarIdioma()

        Me.codCliente = codCliente
        Me.nomCliente = nomCliente
        Me.lblInfoDeuda.Text = "Deuda actual de " & Me.nomCliente & " :" & FormatNumber(importeDeuda, AppGlobals.DecimalPlaces)

        Dim importeDeudaCli As Double = 0.0
        If (AppGlobals.CurrentSale.TieneDeuda(AppGlobals.Database, Me.codCliente, importeDeudaCli)) Then
            Me.lblDeudaCliente.Text = FormatNumber(importeDeudaCli, AppGlobals.DecimalPlaces)
            Me.Panel6.Visible = True
        End If
    End Sub

    Private Sub cambiarIdioma()
        ' Each call replaces the global Languages object before translating.
        If AppGlobals.DocumentPrefix <> "castellano" Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        objColores.ColorearFormulario(Me)
        ' Resizing runs before Top and Left are set, so the caller's position is applied last.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub cmdCancelarDeuda_Click(sender As Object, e As EventArgs) Handles cmdCancelarDeuda.Click
        ' Setting DialogResult lets a ShowDialog caller tell Cancel from OK.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAceptarDeuda_Click(sender As Object, e As EventArgs) Handles cmdAceptarDeuda.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
