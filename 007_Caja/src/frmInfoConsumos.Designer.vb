Partial Class frmInfoConsumos
    Inherits System.Windows.Forms.Form

    ' El diseño, escrito desde los controles declarados y el código que los usa: el cliente arriba, los
    ' bonos (de servicios y familiares, con las sesiones del elegido) o los paquetes en el centro y los botones abajo.
    ' Las rejillas de bonos toman las columnas de su consulta; la de paquetes, las que lee el código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblTitulo = New Label() With {.Name = "lblTitulo", .Text = "Consumos", .Dock = DockStyle.Top, .Height = 40, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Arial", 14.0!, FontStyle.Bold)}
        Me.Label11 = Etiqueta("Label11", "Cliente:", 10, 50, 80)
        Me.lblnomCliente = Etiqueta("lblnomCliente", "", 95, 50, 500)
        Me.Label9 = Etiqueta("Label9", "Consumo:", 10, 78, 80)
        Me.lblSubTitulo = Etiqueta("lblSubTitulo", "", 90, 78, 500)
        Me.Panel3 = New Panel() With {.Name = "Panel3", .Location = New Point(10, 104), .Size = New Size(880, 2), .BackColor = Color.Gray}
        Me.frBonos = New Panel() With {.Name = "frBonos", .Location = New Point(10, 110), .Size = New Size(880, 420), .Visible = False}
        Me.Label10 = Etiqueta("Label10", "Bonos de servicios", 0, 0, 430)
        Me.gridBonosServ = Rejilla("gridBonosServ", 0, 25)
        Me.Label2 = Etiqueta("Label2", "Bonos familiares", 450, 0, 430) : Me.Label2.Visible = False
        Me.gridBonosFam = Rejilla("gridBonosFam", 450, 25) : Me.gridBonosFam.Visible = False
        Me.Label15 = Etiqueta("Label15", "Bono elegido:", 0, 335, 140) : Me.Label15.Visible = False
        Me.lblBonoSeleccionado = Etiqueta("lblBonoSeleccionado", "", 145, 335, 500)
        Me.frSesiones = New Panel() With {.Name = "frSesiones", .Location = New Point(0, 362), .Size = New Size(880, 55), .Visible = False}
        Me.Label1 = Etiqueta("Label1", "Sesiones del bono", 0, 0, 200)
        Me.Label8 = Etiqueta("Label8", "Sesiones:", 0, 28, 90) : Me.lblSesiones = Etiqueta("lblSesiones", "", 95, 28, 60)
        Me.Label13 = Etiqueta("Label13", "Utilizadas:", 170, 28, 90) : Me.lblUtilizadas = Etiqueta("lblUtilizadas", "", 265, 28, 60)
        Me.Label12 = Etiqueta("Label12", "Disponibles:", 340, 28, 100) : Me.lblDisponibles = Etiqueta("lblDisponibles", "", 445, 28, 60)
        Me.Label14 = Etiqueta("Label14", "", 520, 28, 200)
        Me.frSesiones.Controls.AddRange(New Control() {Me.Label1, Me.Label8, Me.lblSesiones, Me.Label13, Me.lblUtilizadas, Me.Label12, Me.lblDisponibles, Me.Label14})
        Me.frBonos.Controls.AddRange(New Control() {Me.Label10, Me.gridBonosServ, Me.Label2, Me.gridBonosFam, Me.Label15, Me.lblBonoSeleccionado, Me.frSesiones})
        Me.frPack = New Panel() With {.Name = "frPack", .Location = New Point(10, 110), .Size = New Size(880, 420), .Visible = False}
        Me.Label3 = Etiqueta("Label3", "Paquetes", 0, 0, 430)
        Me.Label4 = Etiqueta("Label4", "", 450, 0, 430)
        Me.gridPack = Rejilla("gridPack", 0, 25) : Me.gridPack.Size = New Size(880, 390)
        For Each nombre In {"idBono", "nPack", "producto", "productos", "cantidad", "idPaq", "sinStock", "nombrePaquete", "listaProductos"}
            Me.gridPack.Columns.Add(nombre, nombre)
        Next
        Me.gridPack.Columns.Add(New DataGridViewCheckBoxColumn() With {.Name = "pM", .HeaderText = "pM"})
        Me.gridPack.Columns.Add(New DataGridViewImageColumn() With {.Name = "img", .HeaderText = ""})
        Me.gridPack.Columns("idBono").Visible = False : Me.gridPack.Columns("idPaq").Visible = False : Me.gridPack.Columns("listaProductos").Visible = False
        Me.frPack.Controls.AddRange(New Control() {Me.Label3, Me.Label4, Me.gridPack})
        Me.Panel1 = New Panel() With {.Name = "Panel1", .Dock = DockStyle.Bottom, .Height = 60}
        Me.cmdAceptar = New Button() With {.Name = "cmdAceptar", .Text = "Aceptar", .Location = New Point(610, 5), .Size = New Size(130, 50)}
        Me.cmdCancelar = New Button() With {.Name = "cmdCancelar", .Text = "Cancelar", .Location = New Point(755, 5), .Size = New Size(130, 50)}
        Me.Panel1.Controls.AddRange(New Control() {Me.cmdAceptar, Me.cmdCancelar})
        Me.ClientSize = New Size(900, 600)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Name = "frmInfoConsumos"
        Me.Text = "Consumos"
        Me.Controls.AddRange(New Control() {Me.Label11, Me.lblnomCliente, Me.Label9, Me.lblSubTitulo, Me.Panel3, Me.frBonos, Me.frPack, Me.Panel1, Me.lblTitulo})
    End Sub

    Private Shared Function Etiqueta(nombre As String, texto As String, x As Integer, y As Integer, ancho As Integer) As Label
        Return New Label() With {.Name = nombre, .Text = texto, .Location = New Point(x, y), .Size = New Size(ancho, 25)}
    End Function

    Private Shared Function Rejilla(nombre As String, x As Integer, y As Integer) As DataGridView
        Return New DataGridView() With {.Name = nombre, .Location = New Point(x, y), .Size = New Size(430, 300), .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .ReadOnly = True, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
    End Function

    Friend WithEvents consumido As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblnomCliente As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblSubTitulo As System.Windows.Forms.Label
    Friend WithEvents frBonos As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents frSesiones As System.Windows.Forms.Panel
    Friend WithEvents lblDisponibles As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblUtilizadas As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblSesiones As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblBonoSeleccionado As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gridBonosFam As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nompackservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sesionesF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codpackservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents utilizadasf As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gridBonosServ As System.Windows.Forms.DataGridView
    Friend WithEvents numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_Desde As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha_Hasta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombrecliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreempleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sesiones As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codservicio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codfpago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents utilizadas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpago As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frPack As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents gridPack As System.Windows.Forms.DataGridView
    Friend WithEvents codPack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents numfactura As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pack As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Dia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Servicio As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
