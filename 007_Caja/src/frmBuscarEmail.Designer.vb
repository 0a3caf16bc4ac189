Partial Class frmBuscarEmail
    Inherits System.Windows.Forms.Form

    ' El constructor y el diseño, escritos desde los controles declarados y el código que los usa: las cajas
    ' de correo, nombre y teléfono arriba, la rejilla de los clientes que encuentran, el teclado en pantalla (escribe en
    ' la última caja con el foco) y los botones abajo. La rejilla toma las columnas de su consulta por su nombre.
    ' La dirección del remitente (jefe_extras), leída al cargar.
    Private _searchText As String

    Public Sub New(posicion As Point, tamaño As Size, empleado As Object)
        _employee = empleado
        _colorTheme = New Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString)
        InitializeComponent()
        _colorTheme.ColorearFormulario(Me)
        AppGlobals.FormResizer.CambiarTamaño(Me, Width, Height, tamaño.Width, tamaño.Height, True)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label5 = New Label() With {.Name = "Label5", .Text = "Correo del cliente", .Location = New Point(10, 10), .Size = New Size(500, 30), .Font = New Font("Arial", 14.0!, FontStyle.Bold)}
        Me.lb_nuevo = New Label() With {.Name = "lb_nuevo", .Text = "Nuevo cliente", .Location = New Point(10, 10), .Size = New Size(500, 30), .Font = New Font("Arial", 14.0!, FontStyle.Bold), .Visible = False}
        Me.txtCorreo = New TextBox() With {.Name = "txtCorreo", .Location = New Point(10, 50), .Size = New Size(500, 30)}
        Me.picCorreo = New PictureBox() With {.Name = "picCorreo", .Location = New Point(515, 50), .Size = New Size(30, 30), .BorderStyle = BorderStyle.FixedSingle}
        Me.txtNombre = New TextBox() With {.Name = "txtNombre", .Location = New Point(10, 90), .Size = New Size(500, 30)}
        Me.txtTelefono = New TextBox() With {.Name = "txtTelefono", .Location = New Point(10, 130), .Size = New Size(500, 30)}
        Me.PicTel = New PictureBox() With {.Name = "PicTel", .Location = New Point(515, 130), .Size = New Size(30, 30), .BorderStyle = BorderStyle.FixedSingle}
        Me.btnBuscar = New Button() With {.Name = "btnBuscar", .Text = "Buscar cliente", .Location = New Point(600, 50), .Size = New Size(140, 40)}
        Me.btn_nuevo = New Button() With {.Name = "btn_nuevo", .Text = "Nuevo cliente", .Location = New Point(600, 100), .Size = New Size(140, 40)}
        Me.grid_Clientes = New DataGridView() With {.Name = "grid_Clientes", .Location = New Point(10, 175), .Size = New Size(880, 145), .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .ReadOnly = True, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Me.codigo = Columna("codigo", "Codigo") : Me.nomCli = Columna("nomCli", "Nombre") : Me.E_mail = Columna("E_mail", "correo")
        Me.Telefono = Columna("Telefono", "telefono") : Me.Movil = Columna("Movil") : Me.Codigo_Postal = Columna("Codigo_Postal")
        Me.cif = Columna("cif") : Me.Numero = Columna("Numero") : Me.Piso = Columna("Piso") : Me.Puerta = Columna("Puerta")
        Me.Direccion = Columna("Direccion") : Me.Poblacion = Columna("Poblacion") : Me.Provincia = Columna("Provincia")
        Me.grid_Clientes.Columns.AddRange(New DataGridViewColumn() {Me.codigo, Me.nomCli, Me.E_mail, Me.Telefono, Me.Movil, Me.Codigo_Postal, Me.cif, Me.Numero, Me.Piso, Me.Puerta, Me.Direccion, Me.Poblacion, Me.Provincia})
        Me.Button1 = Tecla("Button1", 0) : Me.Button3 = Tecla("Button3", 1) : Me.Button4 = Tecla("Button4", 2)
        Me.Button37 = Tecla("Button37", 3) : Me.Button38 = Tecla("Button38", 4) : Me.Button39 = Tecla("Button39", 5) : Me.Button40 = Tecla("Button40", 6)
        Me.Button41 = Tecla("Button41", 7) : Me.Button42 = Tecla("Button42", 8) : Me.Button43 = Tecla("Button43", 9) : Me.Button44 = Tecla("Button44", 10)
        Me.Button45 = Tecla("Button45", 11) : Me.Button46 = Tecla("Button46", 12) : Me.Button47 = Tecla("Button47", 13) : Me.Button48 = Tecla("Button48", 14)
        Me.Button49 = Tecla("Button49", 15) : Me.Button50 = Tecla("Button50", 16) : Me.Button51 = Tecla("Button51", 17) : Me.Button52 = Tecla("Button52", 18)
        Me.Button53 = Tecla("Button53", 19) : Me.Button54 = Tecla("Button54", 20) : Me.Button55 = Tecla("Button55", 21) : Me.Button56 = Tecla("Button56", 22)
        Me.Button57 = Tecla("Button57", 23) : Me.Button58 = Tecla("Button58", 24) : Me.Button59 = Tecla("Button59", 25) : Me.Button60 = Tecla("Button60", 26)
        Me.Button61 = Tecla("Button61", 27) : Me.Button62 = Tecla("Button62", 28) : Me.Button63 = Tecla("Button63", 29) : Me.Button64 = Tecla("Button64", 30)
        Me.Button65 = Tecla("Button65", 31) : Me.Button66 = Tecla("Button66", 32) : Me.Button67 = Tecla("Button67", 33) : Me.Button68 = Tecla("Button68", 34)
        Me.Button69 = Tecla("Button69", 35) : Me.Button70 = Tecla("Button70", 36) : Me.Button71 = Tecla("Button71", 37) : Me.Button72 = Tecla("Button72", 38)
        Me.Button73 = Tecla("Button73", 39) : Me.Button74 = Tecla("Button74", 40) : Me.Button75 = Tecla("Button75", 41) : Me.Button76 = Tecla("Button76", 42)
        Me.Button77 = Tecla("Button77", 43)
        Me.btnAceptar = New Button() With {.Name = "btnAceptar", .Text = "Aceptar", .Location = New Point(620, 530), .Size = New Size(130, 50)}
        Me.bt_salir = New Button() With {.Name = "bt_salir", .Text = "Salir", .Location = New Point(760, 530), .Size = New Size(130, 50)}
        Me.ClientSize = New Size(900, 600)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.Manual
        Me.Name = "frmBuscarEmail"
        Me.Text = "Buscar E-mail"
        Me.Controls.AddRange(New Control() {Me.lb_nuevo, Me.Label5, Me.txtCorreo, Me.picCorreo, Me.txtNombre, Me.txtTelefono, Me.PicTel, Me.btnBuscar, Me.btn_nuevo, Me.grid_Clientes,
            Me.Button1, Me.Button3, Me.Button4, Me.Button37, Me.Button38, Me.Button39, Me.Button40, Me.Button41, Me.Button42, Me.Button43, Me.Button44, Me.Button45,
            Me.Button46, Me.Button47, Me.Button48, Me.Button49, Me.Button50, Me.Button51, Me.Button52, Me.Button53, Me.Button54, Me.Button55, Me.Button56, Me.Button57,
            Me.Button58, Me.Button59, Me.Button60, Me.Button61, Me.Button62, Me.Button63, Me.Button64, Me.Button65, Me.Button66, Me.Button67, Me.Button68, Me.Button69,
            Me.Button70, Me.Button71, Me.Button72, Me.Button73, Me.Button74, Me.Button75, Me.Button76, Me.Button77, Me.btnAceptar, Me.bt_salir})
    End Sub

    ' Columna de la rejilla de clientes; las que no nombran una columna de la consulta quedan ocultas.
    Private Shared Function Columna(nombre As String, Optional dato As String = "") As DataGridViewTextBoxColumn
        Return New DataGridViewTextBoxColumn() With {.Name = nombre, .HeaderText = If(dato = "", nombre, dato), .DataPropertyName = dato, .Visible = dato <> ""}
    End Function

    ' Tecla i del teclado en pantalla, en filas de diez.
    Private Shared Function Tecla(nombre As String, i As Integer) As Button
        Const teclas As String = "1234567890qwertyuiopasdfghjklñzxcvbnm,.-@_+ "
        Return New Button() With {.Name = nombre, .Text = teclas(i), .Location = New Point(10 + (i Mod 10) * 58, 330 + (i \ 10) * 50), .Size = New Size(54, 46), .TabStop = False}
    End Function

    ' Teclado en pantalla: escribe el texto de la tecla en la última caja que tuvo el foco (la del correo al principio).
    Private Sub EscribirTeclado(tecla As Object)
        If _filterBox Is Nothing Then _filterBox = txtCorreo
        _filterBox.SelectedText = tecla.Text
    End Sub

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents picCorreo As System.Windows.Forms.PictureBox
    Friend WithEvents PicTel As System.Windows.Forms.PictureBox
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents bt_salir As System.Windows.Forms.Button
End Class
