''' <summary>
''' A modal picker that fills gridPlantillas and hands the chosen "texto" cell back through
''' cadenaSeleccionada, with DialogResult OK, or Cancel when cmd_Salir is pressed. The constructor
''' stores the connection, disco, proc, idioma and resizer, then calls lanzarPrincipal, which
''' builds, colours, scales and places the form. The grid rows come from GLOBal.ObtenerTextos on
''' Load. Hovering a row previews its text in txtVisor. Clicking a row, or choosing one in a nested
''' frmPlantillas dialog, sets the string and closes.
''' </summary>
Public Class frmSeleccionPlantilla
    Dim extWidth As Double
    Dim extHeigth As Double
    Dim ConexionBD As OleDb.OleDbConnection
    Dim tama As Utilidades.Redimensionar
    Dim colorear As Utilidades.Colorear
    Dim _disco As String
    Dim _proc As String
    Dim _idioma As String
    ''' <summary>
    ''' The caller reads this after ShowDialog returns OK; it stays empty on Cancel.
    ''' </summary>
    Friend cadenaSeleccionada As String = ""
    Public Sub New(ByVal conexion As OleDb.OleDbConnection,
                   ByVal disco As String,
                   ByVal proc As String,
                   ByVal _idioma As String,
                   ByVal _tam As Utilidades.Redimensionar,
                   ByVal posicion As Point, ByVal tamaño As Drawing.Size)

        ConexionBD = conexion
        _disco = disco
        _proc = proc
        Me._idioma = _idioma
        tama = _tam

        ' lanzarPrincipal runs InitializeComponent, so it must come before any control is used.
        lanzarPrincipal(posicion, tamaño)

    End Sub

    Public Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Drawing.Size)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' The colouring key is the assembly name, a dot, then this form's full type name.
        colorear = New Utilidades.Colorear(ConexionBD, _disco, _proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + "." + Me.GetType.ToString)
        colorear.ColorearFormulario(Me)
        tama.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, True)

        Me.Top = posicion.Y
        Me.Left = posicion.X

        ' The shared GLOBal colours are taken from this form, so they rely on the colouring above
        ' having run.
        GLOBal.color_letras = colorear.Obtenercolorletra
        GLOBal.color_borde_botones = cmd_Salir.FlatAppearance.BorderColor


    End Sub
    Private Sub frmSeleccionPlantilla_Load(sender As Object, e As EventArgs) Handles Me.Load
        GLOBal.ObtenerTextos(ConexionBD, gridPlantillas)
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub gridPlantillas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridPlantillas.CellClick
        ' A RowIndex of -1 is the column header row, which holds no text.
        If e.RowIndex > -1 Then
            cadenaSeleccionada = CStr(gridPlantillas.Rows.Item(e.RowIndex).Cells("texto").Value)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub gridPlantillas_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles gridPlantillas.CellMouseLeave
        txtVisor.Text = ""
    End Sub

    Private Sub gridPlantillas_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridPlantillas.CellMouseMove
        If e.RowIndex > -1 Then
            txtVisor.Text = CStr(gridPlantillas.Rows.Item(e.RowIndex).Cells("texto").Value)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' If the nested dialog returns OK, its string is copied before Using disposes it. Any
        ' other result leaves this form open.
        Using buscar As New frmPlantillas(ConexionBD, _disco, _proc, tama, _idioma, True)
        If buscar.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.cadenaSeleccionada = buscar.cadenaSeleccionada
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        End Using
    End Sub
End Class
