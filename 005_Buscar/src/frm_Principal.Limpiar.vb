' Clears the search fields of whichever tab is selected and empties the result grid, and builds
' the employee search query from the employee fields. The clear handler picks its fields by the
' tab name held in _searchText, so each tab's inputs are reset together, and on most tabs focus
' goes to the first field. SearchEmployees starts from an always-true WHERE clause and adds one
' prefix LIKE filter for each non-empty field. It then passes the finished text to mostrarempleado
' with the table name. Nothing is queried when every employee field is empty.
Option Explicit On

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events.
    ''' </summary>
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigoPackS As System.Windows.Forms.TextBox
    Friend WithEvents txtNomPackS As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecioSPA As System.Windows.Forms.TextBox
    Friend WithEvents txtCodSpa As System.Windows.Forms.TextBox
    Friend WithEvents txtNomSPA As System.Windows.Forms.TextBox
    Friend WithEvents txtCodMarca As System.Windows.Forms.TextBox
    Friend WithEvents txtNomMarca As System.Windows.Forms.TextBox
    Friend WithEvents txtDescCortaTalla As System.Windows.Forms.TextBox
    Friend WithEvents txtNombreTalla As System.Windows.Forms.TextBox
    Friend WithEvents txtColoresTextil As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecioArreglo As System.Windows.Forms.TextBox
    Friend WithEvents txtcodArreglo As System.Windows.Forms.TextBox
    Friend WithEvents txtNomArreglo As System.Windows.Forms.TextBox
    Friend WithEvents txtNomSeccion As System.Windows.Forms.TextBox
    Friend WithEvents txtNomFormaPago As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Runs when the clear button is clicked. Only the branch whose name equals _searchText runs. A
    ''' value that matches no case clears no field, but it still reaches the grid reset below, so
    ''' the results are removed every time.
    ''' </summary>
    Private Sub ResetFormsForSelection(sender As Object, e As EventArgs) Handles cmdLimpiar.Click

        Select Case _searchText

            Case "TabPage1"
                txtNombre.Text = ""
                txtApellidos.Text = ""
                txtTelefono.Text = ""
                txtMovil.Text = ""
                txtDNI.Text = ""
                txtCodigo.Text = ""
                txtEmail.Text = ""
                fechaDesde.Value = Date.Now()
                fechaHasta.Value = Date.Now()
                txtNombre.Focus()

            Case "TabPage2"
                txtNomEmp.Text = ""
                txtApeEmp.Text = ""
                txtCodEmp.Text = ""
                txtTlfEmp.Text = ""
                txtMovilEmp.Text = ""
                txtDNIEmp.Text = ""
                txtNomEmp.Focus()

            Case "TabPage3"
                txtNomProv.Text = ""
                txtContactoProv.Text = ""
                txtCodProv.Text = ""
                txtTlfProv.Text = ""
                txtNIFProv.Text = ""
                txtNomProv.Focus()

            Case "TabPage4"
                txtNomProd.Text = ""
                txtPrecioProd.Text = ""
                txtCodBarrasProd.Text = ""
                txtcodProd.Text = ""
                txtIsbn.Text = ""
                txtTipoImpuestoProd.Text = ""
                ' Text and SelectedIndex are both reset, so no chosen item and no leftover text
                ' remain in the combo.
                txtTipoImpuestoProd.SelectedIndex = -1
                txtSecProd.SelectedIndex = -1
                txtProvProd.SelectedIndex = -1
                cbMarca.SelectedIndex = -1
                cbMarca.Text = ""
                txtNomProd.Focus()

            Case "TabPage5"
                txtNomServ.Text = ""
                txtPrecioServ.Text = ""
                txtCodServ.Text = ""
                txtSecServ.SelectedIndex = -1
                txtNomServ.Focus()

            Case "TabPage6"
                txtNomPackS.Text = ""
                txtPrecioPackS.Text = ""
                txtCodigoPackS.Text = ""
                cbSeccionPackS.SelectedIndex = -1

            Case "TabPage7"
                txtNomSPA.Text = ""
                txtPrecioSPA.Text = ""
                txtCodSpa.Text = ""
                cbSeccionSPA.SelectedIndex = -1

            Case "TabPage8"
                txtNomProv.Text = ""
                txtContactoProv.Text = ""
                txtCodProv.Text = ""
                txtTlfProv.Text = ""
                txtNIFProv.Text = ""
                txtNomProv.Focus()

            Case "TabPage9"
                txtNomMarca.Text = ""
                txtCodMarca.Text = ""
                txtNomMarca.Focus()

            Case "TabPage10"
                txtNomArreglo.Text = ""
                txtcodArreglo.Text = ""
                txtPrecioArreglo.Text = ""
                txtNomArreglo.Focus()

            Case "TabPage11"
                txtNombreTalla.Text = ""
                txtDescCortaTalla.Text = ""
                txtNombreTalla.Focus()

            Case "TabPage12"
                txtColoresTextil.Text = ""
                txtColoresTextil.Focus()

            ' These three tab names share the product fields, so their inputs are cleared the same
            ' way as on TabPage4.
            Case "TabPage13", "TabPage22", "TabPage23"
                txtNomProd.Text = ""
                txtPrecioProd.Text = ""
                txtCodBarrasProd.Text = ""
                txtcodProd.Text = ""
                txtIsbn.Text = ""
                txtSecProd.SelectedIndex = -1
                txtProvProd.SelectedIndex = -1
                txtTipoImpuestoProd.Text = ""
                txtTipoImpuestoProd.SelectedIndex = -1
                cbMarca.SelectedIndex = -1
                cbMarca.Text = ""
                txtNomProd.Focus()

            Case "TabPage14"
                txtNomSeccion.Text = ""
                txtNomSeccion.Focus()

            Case "TabPage15"
                txtNomFormaPago.Text = ""
                txtNomFormaPago.Focus()

            Case "TabPage16"
                txtNomTemporada.Text = ""
                txtNomTemporada.Focus()

            Case "TabPage17"
                txtNomAutor.Text = ""
                txtApeAutor.Text = ""
                txtNomAutor.Focus()

            Case "TabPage18"
                txtNomEditorial.Text = ""
                txtNomEditorial.Focus()

            Case "TabPage19"
                txtNomGenero.Text = ""
                txtNomGenero.Focus()

            Case "TabPage20"
                txtNomLengua.Text = ""
                txtNomLengua.Focus()

            Case "TabPage21"
                txtNomRaza.Text = ""
                txtNomRaza.Focus()

        End Select
        ' DataSource is dropped before Rows.Clear because a DataGridView refuses to clear rows
        ' while it is data-bound. If these two lines were swapped, the call would throw whenever a
        ' search had bound results.
        grid_resultado.DataSource = Nothing
        grid_resultado.Rows.Clear()
    End Sub

    'Identificar a los empleados registrados

    Private Sub SearchEmployees()
        Cargaridentificacionregional()
        ' WHERE 1=1 is always true, so each filter below can start with AND whether or not an
        ' earlier filter was added.
        Dim sqlc1 As String = "SELECT * FROM Empleado WHERE 1=1 "
        ' VB's And does not short-circuit, so all six lengths are read. Only when every one is
        ' zero does the method return without querying, leaving focus on the name field.
        If txtNomEmp.Text.Length = 0 And txtApeEmp.Text.Length = 0 And txtTlfEmp.Text.Length = 0 And txtCodEmp.Text.Length = 0 And txtMovilEmp.Text.Length = 0 And txtDNIEmp.Text.Length = 0 Then
            txtNomEmp.Focus()
            Exit Sub
        Else
            ' A name box holding the exact text Nombre Empleado is treated as empty. This runs
            ' after the emptiness check, so a form whose only text is that value passes the check
            ' and ends with no filters: SELECT * FROM Empleado WHERE 1=1 ; which lists every
            ' employee.
            If txtNomEmp.Text = "Nombre Empleado" = True Then txtNomEmp.Text = ""
            If txtNomEmp.Text <> "" Then
                ' Each single quote is doubled so the input stays inside the quoted literal, and
                ' the trailing % makes the filter a prefix match. For example, O'Neil gives AND
                ' Nombre LIKE 'O''Neil%'.
                sqlc1 = sqlc1 + "     AND Nombre LIKE '" + txtNomEmp.Text.Replace("'", "''") + "%'"
            End If
            If txtApeEmp.Text <> "" Then
                sqlc1 = sqlc1 + "     AND Apellidos LIKE '" + txtApeEmp.Text.Replace("'", "''") + "%'"
            End If
            If txtTlfEmp.Text <> "" Then
                sqlc1 = sqlc1 + "     AND Telefono LIKE '" + txtTlfEmp.Text.Replace("'", "''") + "%'"
            End If
            If txtMovilEmp.Text <> "" Then
                sqlc1 = sqlc1 + "     AND Movil LIKE '" + txtMovilEmp.Text.Replace("'", "''") + "%'"
            End If
            If txtCodEmp.Text <> "" Then
                ' This column is qualified with schema and table, while the other filters use bare
                ' column names.
                sqlc1 = sqlc1 + "     AND dbo.Empleado.Cod_Empleado LIKE '" + txtCodEmp.Text.Replace("'", "''") + "%'"
            End If
            If txtDNIEmp.Text <> "" Then
                sqlc1 = sqlc1 + "     AND DNI LIKE '" + txtDNIEmp.Text.Replace("'", "''") + "%'"
            End If
            ' The semicolon closes the statement whether or not any filter was added.
            sqlc1 = sqlc1 + ";"
        End If

        ' Receives the query and the table name. The early exit above never reaches this call.
        mostrarempleado(sqlc1, "Empleado")
    End Sub
End Class
