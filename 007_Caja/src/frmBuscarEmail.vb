' Collects a recipient e-mail address and, optionally, a new client's details in a dialog whose
' result is read back through the read-only properties. On load, a database connection is opened
' first, then shared colours are copied into App.AppGlobals, then the sender address is read from
' jefe_extras into _searchText. The accept handler checks the typed address and closes with OK
' only after GuardarCliente runs in new-client mode; every other path that closes the form sets
' Cancel. The focus handlers record the active text box in _filterBox and swap its background
' between the focus colour and the normal text-box colour.
Partial Public Class frmBuscarEmail
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents Button71 As System.Windows.Forms.Button
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents Button75 As System.Windows.Forms.Button
    Friend WithEvents Button76 As System.Windows.Forms.Button
    Friend WithEvents Button77 As System.Windows.Forms.Button
    Friend WithEvents codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents E_mail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomCli As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Telefono As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Movil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Codigo_Postal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cif As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Numero As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Piso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Puerta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Direccion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Poblacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Provincia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btn_nuevo As System.Windows.Forms.Button
    Friend WithEvents lb_nuevo As System.Windows.Forms.Label

    Public ReadOnly Property NombreEmp() As String
        Get
            Return _loadedIdentifier
        End Get
    End Property
    ''' <summary>
    ''' Returns the sender address cached by pantallaPrincipal, or an empty string if that query
    ''' found no row or a null value.
    ''' </summary>
    Public ReadOnly Property RemitenteCorreo() As String
        Get
            Return _searchText
        End Get
    End Property
#Region "HC"
    ''' <summary>
    ''' Both branches return the trimmed text; when the box is empty, the Else branch writes an
    ''' empty string back first, so the result is never Nothing.
    ''' </summary>
    Public ReadOnly Property Destinatario() As String
        Get
            If txtCorreo.Text <> "" Then
                Return txtCorreo.Text.Trim
            Else
                txtCorreo.Text = ""
                Return txtCorreo.Text.Trim
            End If
        End Get
    End Property
#End Region
    Public ReadOnly Property NomCliente() As String
        Get
            Return txtNombre.Text.Trim
        End Get
    End Property
    Public ReadOnly Property CodCliente() As Long
        Get
            Return _clientCode
        End Get
    End Property

    ''' <summary>
    ''' Accepting needs a non-empty address that passes ValidateEmail. If ValidateEmail rejects a
    ''' non-empty address, the form stays open with no message here. The "address required" message
    ''' appears only when the box is completely empty.
    ''' </summary>
    Private Sub OnAceptarClick(sender As Object, e As EventArgs) Handles btnAceptar.Click
        If txtCorreo.Text.Length > 0 Then
            If ValidateEmail(txtCorreo.Text) = True Then
                If _isNewClientMode = True Then
                    Dim nt_1 As Integer
                    nt_1 = txtCorreo.Text.Length
                    Dim nt_2 As Integer
                    nt_2 = txtNombre.Text.Length
                    Dim nt_3 As Integer
                    nt_3 = txtTelefono.Text.Length
                    ' All three required fields must be non-empty. For example, an empty phone box
                    ' gives nt_3 = 0, so the client is not saved and the prompt below is shown.
                    If nt_1 > 0 And nt_2 > 0 And nt_3 > 0 Then
                        GuardarCliente()
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        ' Answering No leaves the form open so the user can fill in the missing
                        ' fields. Answering Yes closes the form without saving.
                        Dim respuesta As MsgBoxResult = MsgBox("No ha introducido algun campo obligatorio(*) del cliente. ¿Quiere continuar sin agregar un cliente?", MsgBoxStyle.YesNo, "Atencion")
                        If respuesta = MsgBoxResult.Yes Then
                            Me.DialogResult = DialogResult.Cancel
                            Me.Close()
                        End If
                    End If
                Else
                    ' Outside new-client mode, a valid address still closes the form with Cancel.
                    ' Callers therefore cannot rely on OK to mean that an address was chosen.
                    Me.DialogResult = DialogResult.Cancel
                    Me.Close()
                End If
            End If
        Else
            MsgBox("Exite un error en el correo.", MsgBoxStyle.OkOnly, "Buscar E-mail")
        End If
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection must exist before pantallaPrincipal runs, because QueryRemitenteCorreo
        ' uses _database.
        _database = New Utilidades.ConexionBD(App.AppGlobals.Connection)
        Call pantallaPrincipal()
        txtCorreo.Focus()
    End Sub
    ''' <summary>
    ''' This is public, but it depends on _database, which is assigned only in OnFormLoad.
    ''' ApplyColorSettings must run before the BackColor line, because it is what sets
    ''' HighlightColor.
    ''' </summary>
    Public Sub pantallaPrincipal()
        Call ApplyColorSettings()

        Me.BackColor = App.AppGlobals.HighlightColor
        _searchText = QueryRemitenteCorreo()
    End Sub
    ''' <summary>
    ''' Copies the theme colours into the application-wide globals, so other code that reads
    ''' App.AppGlobals also sees these values after this form loads.
    ''' </summary>
    Private Sub ApplyColorSettings()
        App.AppGlobals.CategoryColor0 = _colorTheme.ObtenercolorZoom1
        App.AppGlobals.TitleColor = _colorTheme.ObtenercolorZoom2
        App.AppGlobals.ButtonColor = _colorTheme.ObtenercolorZoom3
        App.AppGlobals.BorderColor = _colorTheme.ObtenercolorZoom4
        App.AppGlobals.SelectionColor = _colorTheme.ObtenerColor_Foco
        App.AppGlobals.HighlightColor = _colorTheme.ObtenercolorHijo

        App.AppGlobals.SelectionColor = _colorTheme.ObtenerColor_Foco
    End Sub
    ''' <summary>
    ''' Reads only the first matching row. It returns an empty string when no row exists or when
    ''' mail_remitente is DBNull.
    ''' </summary>
    Private Function QueryRemitenteCorreo() As String
        Dim remite As String = ""
        Dim cadSql As String = "SELECT mail_remitente FROM jefe_extras WHERE numserie='n'"
        Dim dtr As DataTableReader = _database.ConsultaBD_DataTableReader(cadSql)
        If dtr.Read Then
            remite = IIf(IsDBNull(dtr("mail_remitente")), "", dtr("mail_remitente"))
        End If
        dtr.Close()
        Return remite
    End Function


    ''' <summary>
    ''' Remembers this box as the current input target in _filterBox and highlights it with the
    ''' theme's focus colour.
    ''' </summary>
    Private Sub OnNombreEnter(sender As Object, e As EventArgs) Handles txtNombre.GotFocus
        txtNombre.SelectAll()
        _filterBox = sender
        txtNombre.BackColor = _colorTheme.ObtenerColor_Foco
    End Sub

    Private Sub OnNombreLeave(sender As Object, e As EventArgs) Handles txtNombre.LostFocus
        txtNombre.BackColor = _colorTheme.ObtenercolorTextBox
    End Sub

    Private Sub OnTelefonoEnter(sender As Object, e As EventArgs) Handles txtTelefono.GotFocus
        txtTelefono.SelectAll()
        _filterBox = sender
        ' This is the same colour as the name box, since ApplyColorSettings copies
        ' ObtenerColor_Foco into SelectionColor. Here it is read from the global instead of the
        ' theme.
        txtTelefono.BackColor = App.AppGlobals.SelectionColor
    End Sub

    Private Sub OnTelefonoLeave(sender As Object, e As EventArgs) Handles txtTelefono.LostFocus
        txtTelefono.BackColor = _colorTheme.ObtenercolorTextBox
    End Sub

End Class
