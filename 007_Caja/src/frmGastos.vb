' Records a cash expense for one employee and lets the user browse and delete earlier ones. The
' constructor builds the colouring helper, then the designer controls, then reads the employee
' code and name from the record passed in. Typing a concept looks up matching suggestions in
' Caja_GastosPre, and saving writes one row to Caja_Gastos through Insert_BD_Local. A history
' panel binds Caja_Gastos rows to a grid, and clicking a row asks for a password before deleting
' the matching row. The Fecha format used in that delete is fixed in the constructor from the
' connection string.
Imports App

Public Class frmGastos
    ''' <summary>
    ''' Created first in the constructor because lanzarPrincipal calls ColorearFormulario on it; it
    ''' also supplies the focus and normal text box colours.
    ''' </summary>
    Dim coloreo As Utilidades.Colorear
    ''' <summary>
    ''' Written into the Empleado column by GuardarGasto.
    ''' </summary>
    Dim _idEmpleado As String

    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal empleado As Object)

        ' The last argument is the executing assembly's name, a backslash, and this form's full
        ' type name.
        coloreo = New Utilidades.Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "\" & Me.GetType().ToString)
        ' InitializeComponent runs in here, so the controls exist only after this call;
        ' translation and the label text below need them.
        Me.lanzarPrincipal(tamaño, posicion)
        configuracionRegional()
        ' The object passed in must convert to a PersonRecord, or this line fails at run time.
        Dim e As AppGlobals.PersonRecord = empleado
        _idEmpleado = e.Code
        ' Only the first letter of Unit is shown; an empty Unit shows none.
        lblNomEmpleado.Text = e.Name & " " & e.Unit.Substring(0, Math.Min(1, e.Unit.Length)) & ","
        ' The check ignores case. With the sqloledb or sqlncli provider, the delete filter formats
        ' Fecha as yyyyMMdd HH:mm instead of the default.
        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains("sqloledb") Or LCase(AppGlobals.Database._conexion.ConnectionString).Contains("sqlncli") Then
            mostrarConFecha = True
            convertirFecha = "yyyyMMdd HH:mm"
        End If

    End Sub
    Private Sub configuracionRegional()
        ' When DocumentPrefix is "ES", nothing is translated. Otherwise the shared Languages
        ' object is replaced and this form's controls are translated.
        If AppGlobals.DocumentPrefix <> "ES" Then
            AppGlobals.Languages = New Utilidades.Idiomas
            AppGlobals.Languages.TraducirFormulario(AppGlobals.Connection, Me)
        End If
    End Sub
    ''' <summary>
    ''' VB runs field initializers before the rest of the constructor body, so the provider-specific
    ''' value set there overrides this default.
    ''' </summary>
    Dim convertirFecha As String = "dd/MM/yyyy HH:mm"
    Dim mostrarConFecha As Boolean = False

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        Me.InitializeComponent()
        coloreo.ColorearFormulario(Me)
        ' Scales the form from its designed size to the requested size; the position is applied
        ' afterwards.
        AppGlobals.FormResizer.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selecting all lets typing replace the old amount, and the concept suggestion list is hidden.
    ''' </summary>
    Private Sub txtImporte_GotFocus(sender As Object, e As EventArgs) Handles txtImporte.GotFocus
        txtImporte.BackColor = coloreo.ObtenerColor_Foco

        txtImporte.SelectAll()
        lbConcepto.Visible = False
    End Sub

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress

        ' Enter saves as if Button1 were clicked. Any other key is passed to textoNumerico, and
        ' the character it returns replaces the typed one.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            Button1_Click(sender, Nothing)
        Else
            Dim Control As New Utilidades.Comprobaciones
            e.KeyChar = Control.textoNumerico(e.KeyChar, txtImporte, AppGlobals.DecimalPlaces)
        End If

    End Sub

    ''' <summary>
    ''' The amount is checked first, then the concept. The form closes only after GuardarGasto has
    ''' run.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtImporte.Text.Length > 0 Then
            If txtNuevoConcepto.Text.Length > 0 Then
                GuardarGasto()
                Me.Close()
            Else

                MsgBox("Debe indicar el concepto.", MsgBoxStyle.Critical, "Gastos")
                txtNuevoConcepto.Focus()
            End If
        Else
            MsgBox("Debe indicar el importe.", MsgBoxStyle.Critical, "Gastos")
            txtImporte.Focus()
        End If

    End Sub

    Sub GuardarGasto()
        ' Builds a list of column='value' pairs. Single quotes in the amount and concept are
        ' doubled, so a'b is written as 'a''b'. Fecha comes from the picker, while Hora is the
        ' current time.
        Dim sql As String = "Fecha='" & dtpFecha.Value.ToShortDateString & "', "
        sql += "Hora='" & Date.Now.ToShortTimeString & "', "
        sql += "Empleado='" & _idEmpleado & "', "
        sql += "Cantidad='" & Replace(txtImporte.Text, "'", "''") & "', "
        sql += "Concepto='" & Replace(txtNuevoConcepto.Text, "'", "''") & "', "
        sql += "Dia='" & AppGlobals.CenterCode & "', "

        AppGlobals.Database.Insert_BD_Local("Caja_Gastos", sql, AppGlobals.CurrentUser, AppGlobals.InsertFlag, "")
    End Sub
    ''' <summary>
    ''' Same columns and binding as actualizarVistaGastoTodos; only the WHERE literal differs.
    ''' </summary>
    Private Sub actualizarVistaGasto()
        Dim sql As String = "SELECT Dia as 'Dia', Fecha AS 'Fecha', Hora AS 'Hora', Empleado, Cantidad AS 'Cantidad', Concepto AS 'Concepto' FROM Caja_Gastos WHERE false"
        Dim oDS As DataTable = AppGlobals.Database.ConsultaBD_DataTable(sql)
        oDS.TableName = "Gastos"
        gridGastos.DataSource = oDS
    End Sub

    Private Sub gridGastos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridGastos.CellClick
        ' A click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim pedirClave = frmPedirClave.Instance(Me.Location, Me.Size, False)

        Dim Result As DialogResult = pedirClave.ShowDialog

        If (Result = System.Windows.Forms.DialogResult.OK) Then
            ' Rebuilds the row's key: Fecha uses convertirFecha, Hora uses HH:mm:ss, and the
            ' concept and amount are appended below.
            Dim llamada As String() = New String() {
                "DELETE FROM Caja_Gastos WHERE Fecha='",
                Format(Me.gridGastos.Rows(e.RowIndex).Cells("Fecha").Value, convertirFecha),
                "' AND Hora='",
                Format(Me.gridGastos.Rows(e.RowIndex).Cells("hora").Value, "HH:mm:ss"),
                "' AND Concepto='"}
            AppGlobals.Database.Delete_BD_Local("Caja_Gastos",
                    AppGlobals.CurrentUser,
                    AppGlobals.InsertFlag,
                  String.Concat(llamada) & Replace(Convert.ToString(Me.gridGastos.Rows(e.RowIndex).Cells("Motivo").Value), "'", "''") & "' AND Cantidad = " & Replace(CStr(Me.gridGastos.Rows(e.RowIndex).Cells("Importe").Value), ".", ","))

            Me.Close()
        End If


    End Sub

    Private Sub txtNuevoConcepto_GotFocus(sender As Object, e As EventArgs) Handles txtNuevoConcepto.GotFocus
        txtNuevoConcepto.BackColor = coloreo.ObtenerColor_Foco
        txtNuevoConcepto.SelectAll()
    End Sub

    Private Sub TextBox_LostFocus(sender As Object, e As EventArgs) Handles txtImporte.LostFocus, txtNuevoConcepto.LostFocus
        Dim texto As TextBox = CType(sender, TextBox)
        texto.BackColor = coloreo.ObtenercolorTextBox
    End Sub

    Private Sub txtNuevoConcepto_TextChanged(sender As Object, e As EventArgs) Handles txtNuevoConcepto.TextChanged
        ' Suggestions start at two characters. The text plus % is passed as a parameter, so "ta"
        ' matches concepts beginning with "ta". Reset clears any previous results before Fill.
        If txtNuevoConcepto.Text.Length > 1 Then

            Dim selectcmd As String = "SELECT * FROM Caja_GastosPre WHERE Concepto like ?"
            Dim oDS As DataSet = New DataSet
            Dim oDA As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(selectcmd, AppGlobals.Connection)
            oDA.SelectCommand.Parameters.AddWithValue("?", txtNuevoConcepto.Text & "%")

            oDS.Reset()
            Dim NRows As Integer = oDA.Fill(oDS, "tblProd")

            lbConcepto.DataSource = oDS.Tables("tblProd")
            lbConcepto.DisplayMember = "Concepto"
            lbConcepto.Visible = True
        Else
            lbConcepto.Visible = False
        End If
    End Sub

    Private Sub cmdHistorico_Click(sender As Object, e As EventArgs) Handles cmdHistorico.Click
        actualizarVistaGasto()
        ' Places the history panel over the entry panel.
        frHistorico.Location = frGasto.Location
        frHistorico.Visible = True
    End Sub

    Private Sub lbConcepto_Click(sender As Object, e As EventArgs) Handles lbConcepto.Click
        ' Copying the text fires TextChanged, which queries the suggestions again.
        txtNuevoConcepto.Text = lbConcepto.Text
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        frHistorico.Visible = False
    End Sub

    Private Sub frmGastos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        txtNuevoConcepto.Focus()
    End Sub

    Private Sub txtNuevoConcepto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNuevoConcepto.KeyPress
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            ' Enter in the concept box moves focus to the amount, where a second Enter saves.
            If txtImporte.Focus() Then

            End If
        End If
    End Sub

    Private Sub txtImporte_TextChanged(sender As Object, e As EventArgs) Handles txtImporte.TextChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        actualizarVistaGastoTodos()
    End Sub

    Private Sub actualizarVistaGastoTodos()
        Dim sql As String = "SELECT Dia as 'Dia', Fecha AS 'Fecha', Hora AS 'Hora', Empleado, Cantidad AS 'Cantidad', Concepto AS 'Concepto' FROM Caja_Gastos WHERE true"
        Dim oDS As DataTable = AppGlobals.Database.ConsultaBD_DataTable(sql)
        oDS.TableName = "Gastos"
        gridGastos.DataSource = oDS
    End Sub

    Private Sub frmGastos_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The expense date defaults to the sale day that CurrentSale gives for this device.
        dtpFecha.Value = AppGlobals.CurrentSale.AsignarDiaVenta(AppGlobals.Database, AppGlobals.DeviceId)

    End Sub
End Class
