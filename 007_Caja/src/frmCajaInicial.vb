' Collects an opening cash amount for the current center and employee, and stores it through
' AppGlobals.Database. The constructor builds the colouring helper, lays out and sizes the form,
' optionally translates it, and fills the employee label. On load, a lookup by today's date and
' CenterCode fills txtValorAnterior and can show the centred frModificando panel. The OK button
' requires a non-empty amount, then GuardarCajaInicial updates the matching row or inserts a new
' one before the form closes.
Imports App

Public Class frmCajaInicial
    Dim _miColor As Utilidades.Colorear
    ''' <summary>
    ''' Format pattern applied to Date.Now when GuardarCajaInicial builds both its lookup filter and
    ''' its update filter; the constructor can replace it.
    ''' </summary>
    Dim _formatoHHMM As String = StringTable.GetString(13870)
    Dim _autoCorrectorDescCaja As Boolean = EmbeddedData.ReadInt32(7264) <> 0
    Dim _idEmpleado As Long
    Dim _nombreEmpleado As String

    ''' <summary>
    ''' Order matters here: _miColor must exist before lanzarPrincipal calls ColorearFormulario, and
    ''' lanzarPrincipal's InitializeComponent must run before ConfigurarIdiomas and the label
    ''' assignment touch any controls.
    ''' </summary>
    Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal empleado As Object)
        _miColor = New Utilidades.Colorear(AppGlobals.Connection,
                                            AppGlobals.BusinessName,
                                            AppGlobals.BusinessCode,
                                            System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & StringTable.GetString(7617) & Me.GetType.ToString)
        lanzarPrincipal(tamaño, posicion)
        ConfigurarIdiomas()
        ' The cast throws if empleado is not a PersonRecord.
        Dim emp As AppGlobals.PersonRecord = CType(empleado, AppGlobals.PersonRecord)
        _idEmpleado = CLng(emp.Code)
        ' Substring throws ArgumentOutOfRangeException if emp.Unit is shorter than the start index
        ' plus the length read from EmbeddedData.
        lblNomEmpleado.Text = emp.Name & StringTable.GetString(5511) & emp.Unit.Substring(EmbeddedData.ReadInt32(7268), EmbeddedData.ReadInt32(7272)) & StringTable.GetString(11063)

        ' Both contains checks run on the lowercased connection string, and either match overrides
        ' the two field defaults together.
        If LCase(AppGlobals.Connection.ConnectionString).Contains(StringTable.GetString(13891)) Or LCase(AppGlobals.Connection.ConnectionString).Contains(StringTable.GetString(13900)) Then
            _autoCorrectorDescCaja = EmbeddedData.ReadInt32(7276) <> 0
            _formatoHHMM = StringTable.GetString(13915)
        End If
    End Sub

    Private Sub ConfigurarIdiomas()
        ' CompareString returns -1, 0 or 1, and masking it as a Long turns -1 into 4294967295, so
        ' a "less than" result compares as a large unsigned value rather than a negative one.
        If (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(AppGlobals.DocumentPrefix, StringTable.GetString(183), EmbeddedData.ReadInt32(6452) <> 0) And &HFFFFFFFFL) > (EmbeddedData.ReadInt32(6456) And &HFFFFFFFFL) Then
            'TRADUCIR FORMULARIO
            AppGlobals.Languages = New Utilidades.Idiomas
            ' A new Idiomas instance replaces the global AppGlobals.Languages each time a form is
            ' translated.
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub

    ''' <summary>
    ''' Calling this again would rebuild every control through InitializeComponent, and it depends
    ''' on _miColor already being set.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)

        InitializeComponent()
        _miColor.ColorearFormulario(Me)

        'Cambiar el tamaño dependiende de la resolucion original
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, EmbeddedData.ReadInt32(6460) <> 0)

        'Establecer la localizacion para la posicion
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Private Sub CajaInicial_Load(sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Only the first row is read; the filter text is the current date plus CenterCode
        ' concatenated into the query.
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(13520) & CStr(Date.Now.Date) & StringTable.GetString(13605) & AppGlobals.CenterCode & StringTable.GetString(5495))
        If lector.Read Then
            txtValorAnterior.Text = CStr(lector(StringTable.GetString(13642)))

            'Colocar las capas invisibles de manera centrada en su "supercapa"
            frModificando.Top = CInt(Me.Height / EmbeddedData.ReadDouble(7160) - frModificando.Height / EmbeddedData.ReadDouble(7168))
            frModificando.Left = CInt(Me.Width / EmbeddedData.ReadDouble(7176) - frModificando.Width / EmbeddedData.ReadDouble(7184))
            ' Visibility is only changed when a row was found; otherwise the panel keeps its
            ' designer setting.
            frModificando.Visible = EmbeddedData.ReadInt32(7192) <> 0
        End If
        'cerrar lector
        lector.Close()
    End Sub

    ''' <summary>
    ''' One handler serves both the exit button and the "don't modify" button.
    ''' </summary>
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click, cmdNoModificar.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles Button1.Click
        '<Si> comprobar que el Importe NO está vacio
        If txtImporte.Text.Length > EmbeddedData.ReadInt32(7196) Then
            Call GuardarCajaInicial()
            Me.Close()
        Else
            ' On failure the form stays open and focus returns to the amount box.
            Dim res As MsgBoxResult = MsgBox(StringTable.GetString(13657), CType(EmbeddedData.ReadInt32(7200), MsgBoxStyle), StringTable.GetString(13722))
            txtImporte.Focus()
        End If
    End Sub

    ''' <summary>
    ''' One opening entry per day: an existing row is updated with a time, employee and amount note,
    ''' otherwise a new one is inserted that also records the date and CenterCode.
    ''' </summary>
    Public Sub GuardarCajaInicial()
        '<Caja>        si EXISTE -> modificar caja, sino grabar columnas
        Dim lector As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(StringTable.GetString(13520) & Format(Date.Now, _formatoHHMM) & StringTable.GetString(13605) & AppGlobals.CenterCode & StringTable.GetString(5495))
        If lector.Read Then
            '<Update>  Modificar importe y grabar modificadoUltimaVez
            Dim nota As String = StringTable.GetString(13747) & Date.Now.ToShortTimeString & StringTable.GetString(6702)
            nota &= StringTable.GetString(13758) & CStr(_idEmpleado) & StringTable.GetString(6702)
            nota &= StringTable.GetString(13777) & txtImporte.Text & StringTable.GetString(6702)
            ' The update filter repeats the lookup's date and CenterCode pattern but uses a
            ' different leading string.
            Call AppGlobals.Database.Update_BD_Local(StringTable.GetString(13794),
                                 nota,
                                 AppGlobals.CurrentUser,
                                 AppGlobals.InsertFlag,
                                 StringTable.GetString(13819) & Format(Date.Now, _formatoHHMM) &
                                                     StringTable.GetString(13605) & AppGlobals.CenterCode &
                                                     StringTable.GetString(5495),
                                 EmbeddedData.ReadInt32(7252) <> 0, "", "", "",
                                 EmbeddedData.ReadInt32(7256))
        Else
            ' Unlike the update note, the insert note also carries the short date and the
            ' CenterCode.
            Dim nota As String = StringTable.GetString(13838) & Date.Now.ToShortDateString & StringTable.GetString(6702)
            nota &= StringTable.GetString(13747) & Date.Now.ToShortTimeString & StringTable.GetString(6702)
            nota &= StringTable.GetString(13758) & CStr(_idEmpleado) & StringTable.GetString(6702)
            nota &= StringTable.GetString(13777) & txtImporte.Text & StringTable.GetString(6702)
            nota &= StringTable.GetString(13851) & AppGlobals.CenterCode & StringTable.GetString(6702)
            '<Insert en una nueva columna>
            AppGlobals.Database.Insert_BD_Local(StringTable.GetString(13794), nota, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
        End If
        lector.Close()

    End Sub

    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtImporte.GotFocus
        ' Selecting all the text means the first keystroke replaces the existing amount instead of
        ' appending to it.
        txtImporte.BackColor = _miColor.ObtenerColor_Foco
        txtImporte.SelectAll()
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        Dim comp As New Utilidades.Comprobaciones
        ' textoNumerico returns the character to keep, taking the current box contents and
        ' AppGlobals.DecimalPlaces into account.
        e.KeyChar = comp.textoNumerico(e.KeyChar, Me.txtImporte, AppGlobals.DecimalPlaces)
    End Sub

    Private Sub cmdSiModificar_Click(sender As Object, e As EventArgs) Handles cmdSiModificar.Click
        ' Visibility comes from an embedded flag rather than being toggled from the panel's
        ' current state.
        frModificando.Visible = EmbeddedData.ReadInt32(7260) <> 0
    End Sub
End Class
