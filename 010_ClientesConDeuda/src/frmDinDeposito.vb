''' <summary>
''' Dialog that shows one client's name and stored deposit and lets the user confirm an amount. The
''' constructor builds the database and colour helpers, calls lanzarPrincipal to create, colour,
''' resize and place the form, then translates it when the language isn't "es". On Load,
''' mostrarDatosCliente fills the label and text box from the Clientes row. Accept converts the text
''' box into _depositAmount and closes with OK; Cancel closes with Cancel.
''' </summary>
Public Class frmDinDeposito

    Private mColores As Utilidades.Colorear
    Private mClienteActual As Long
    ''' <summary>
    ''' Read by the caller after the dialog closes with OK; stays 0 if the user cancels.
    ''' </summary>
    Friend _depositAmount As Double = 0
    Private mConexion As Utilidades.ConexionBD

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal cliente As Long)
        mConexion = New Utilidades.ConexionBD(Holders.AppState.Connection)
        ' Colour settings are looked up by the assembly name joined with this form's full type
        ' name.
        mColores = New Utilidades.Colorear(Holders.AppState.Connection, Holders.AppState.UserId, Holders.AppState.FormNames, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        mClienteActual = cliente
        ' Must run before validarIdioma, because translation needs the controls that
        ' InitializeComponent creates.
        lanzarPrincipal(tamaño, posicion)
        validarIdioma()
    End Sub

    Private Sub validarIdioma()
        If Not Holders.AppState.CurrentLanguage = "es" Then
            Holders.AppState.Translator = New Utilidades.Idiomas()
            Holders.AppState.Translator.TraducirFormulario(Holders.AppState.Connection, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        mColores.ColorearFormulario(Me)
        ' Scales the form and its controls from the designer size to the requested size.
        Holders.AppState.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub frmDinDeposito_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        mostrarDatosCliente()
    End Sub
    Public Sub mostrarDatosCliente()
        Dim tablaCliente As DataTableReader
        tablaCliente = mConexion.ConsultaBD_DataTableReader("select cliNombre,cliApellido,cliDeposito from Clientes where idCliente=" & mClienteActual)
        ' If no client matches, the label and text box keep their designer values.
        If tablaCliente.Read Then
            lblNomclienteDindep.Text = tablaCliente.Item("cliNombre") & " " & tablaCliente.Item("cliApellido")
            ' A null deposit shows as 0, formatted to the app's decimal count; for example, 12.5
            ' with 2 decimals becomes "12.50".
            txtDinDep.Text = FormatNumber(IIf(IsDBNull(tablaCliente.Item("cliDeposito")), 0, tablaCliente.Item("cliDeposito")), Holders.AppState.Decimals)
        End If
        tablaCliente.Close()
    End Sub


    Private Sub cmdAceptarDinDep_Click(sender As Object, e As EventArgs) Handles cmdAceptarDinDep.Click
        _depositAmount = CType(txtDinDep.Text, Double)
        ' Setting DialogResult ends ShowDialog with this result.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancelarDinDep_Click(sender As Object, e As EventArgs) Handles cmdCancelarDinDep.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
