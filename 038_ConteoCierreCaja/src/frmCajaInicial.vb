Public Class frmCajaInicial

    Dim cn As OleDb.OleDbConnection 'Conexion con la base de datos
    Dim cnExt As OleDb.OleDbConnection 'Conexion con la base de datos externa
    Private tamaño As Utilidades.Redimensionar 'Herramienta que actualiza el tamaño de los formularios
    Private formatear As Utilidades.Colorear
    Private VarIniciales As New Utilidades.VariablesIniciales 'Herramienta que obtiene las variables de inicio de aplicacion
    Dim disco As String 'Parametros de inicio de aplicacion
    Dim proc As String 'Parametros de inicio de aplicacion
    Dim Anchura_formulario As Double 'Anchura del formulario en el diseñador
    Dim Altura_formulario As Double 'Altura del formulario en el diseñador
    Dim IdiomaTrabajo As String 'Idioma de trabajo
    Dim cadena As String
    Dim cadenaExt As String
    Dim idioma As Utilidades.Idiomas
    Dim Color_letra As Drawing.Color
    Dim Color_BordeBoton As Drawing.Color
    Dim cbd As Utilidades.ConexionBD
    Private numdecimales As Integer = 2
    ''' <summary>
    ''' The caller reads this after the dialog closes. It stays at 0 when the dialog is cancelled.
    ''' </summary>
    Friend cajaInicial As Double = 0.0
    Public Sub New(conexion As OleDb.OleDbConnection, ByVal disco As String, _proc As String, tamaño As Utilidades.Redimensionar, idiomaTrad As String, _numdecimales As Integer)
        cn = conexion
        cbd = New Utilidades.ConexionBD(cn)
        Me.disco = disco
        proc = _proc
        formatear = New Utilidades.Colorear(cn, Me.disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + ";" + Me.GetType.ToString)
        Me.tamaño = tamaño
        IdiomaTrabajo = idiomaTrad
        cadena = Me.disco & proc
        numdecimales = _numdecimales
        ' InitializeComponent runs here, inside the constructor, so cn, formatear, tamaño,
        ' IdiomaTrabajo and numdecimales must be assigned before this call.
        lanzarPrincipal()
    End Sub

    Sub lanzarPrincipal()
        InitializeComponent()
        formatear.ColorearFormulario(Me)
        tamaño.ObtenerDimensiones(Anchura_formulario, Altura_formulario)
        tamaño.CambiarTamaño(Me, Me.Width, Me.Height, Anchura_formulario, Altura_formulario)
        'Guarda el tamaño del formulario. Asi podremos reestaurarlo
        Anchura_formulario = Me.Width
        Altura_formulario = Me.Height
        'Al cambiar de resolucion hay que redimensionar de nuevo el formulario. El tamaño variara 
        Traducir_Formulario()
        Color_letra = formatear.Obtenercolorletra
        ' This is read only after InitializeComponent and ColorearFormulario have run, so it holds
        ' the border colour as finally set.
        Color_BordeBoton = cmd_Salir.FlatAppearance.BorderColor
    End Sub
    Private Sub Traducir_Formulario()
        If IdiomaTrabajo <> "IDIOMA_ORIGINAL" Then
            idioma = New Utilidades.Idiomas

            idioma.TraducirFormulario(Me.cn, Me)
        End If


    End Sub
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()


    End Sub

    Private Sub txtCajaInicial_GotFocus(sender As Object, e As EventArgs) Handles txtCajaInicial.GotFocus
        txtCajaInicial.BackColor = formatear.ObtenerColor_Foco
        txtCajaInicial.SelectAll()

    End Sub


    Private Sub txtCajaInicial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCajaInicial.KeyPress
        If e.KeyChar = Convert.ToChar(13) Then
            ' Enter accepts just like the button. Nothing is passed for e, which the handler never
            ' reads.
            cmd_Aceptar_Click(Me.cmd_Aceptar, Nothing)
        Else
            Dim comprobarEnteros As New Utilidades.Comprobaciones
            ' The returned character replaces the typed one, so the filter limits the entry to
            ' numdecimales decimals.
            e.KeyChar = comprobarEnteros.textoNumerico(e.KeyChar, sender, numdecimales)
        End If


    End Sub

    Private Sub txtCajaInicial_LostFocus(sender As Object, e As EventArgs) Handles txtCajaInicial.LostFocus
        txtCajaInicial.BackColor = formatear.ObtenercolorTextBox
    End Sub


    Private Sub cmd_Aceptar_Click(sender As Object, e As EventArgs) Handles cmd_Aceptar.Click
        'si hay datos cargados que los guarde
        Dim valor As Double
        If Double.TryParse(txtCajaInicial.Text, valor) Then
            ' The conversion uses the current culture's decimal separator.
            cajaInicial = valor
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' Empty or non-numeric text shows Label1's text without colons as the message and leaves the dialog
            ' open.
            MsgBox(Me.Label1.Text.Replace(":", ""), MsgBoxStyle.Information, Me.Text)
            txtCajaInicial.Focus()
        End If

    End Sub

    Private Sub txtCajaInicial_TextChanged(sender As Object, e As EventArgs) Handles txtCajaInicial.TextChanged

    End Sub


    Private Sub frmCajaInicial_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = formatear.ObtenerColor_Barras
    End Sub
End Class
