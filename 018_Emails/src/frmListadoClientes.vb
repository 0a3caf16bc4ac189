' Lists the customers returned by a SQL query passed in by the caller, lets the user mark rows for
' mailing, and passes the marked addresses on for copying or sending. The constructor stores the
' query and adjusts the form. Load fills the grid through cargarGridClientes, which every reload
' also uses. Marks live as "SI"/"NO" text in each row's Enviar cell. txtEmailsSeleccionados holds
' the running count of marks, and its TextChanged handler shows or hides the copy, show-selected
' and send buttons from that count.
Imports Utilidades
Imports System.Data.OleDb
Partial Public Class frmListadoClientes
    ''' <summary>
    ''' SQL run on every reload; cmdSoloValidos_Click can rewrite it, so later reloads use the
    ''' rewritten text.
    ''' </summary>
    Dim strsql As String
    ''' <summary>
    ''' Created in Load and reused; each reload clears it before filling.
    ''' </summary>
    Dim ds As DataSet

    Public Sub New(_sql As String, importevisible As Boolean, visitasvisible As Boolean, titulo As String)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Inicializaciones
        miColorear = New Colorear(cnn, carpBase, Procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType().ToString())
        miColorear.ColorearFormulario(Me)
        ' The form is resized first, and its new size is then kept as the reference size for later
        ' resizing.
        tamañoForm.ObtenerDimensiones(AnchoOriginal, AltoOriginal)
        tamañoForm.CambiarTamaño(Me, Me.Width, Me.Height, AnchoOriginal, AltoOriginal, True)
        AnchoOriginal = Me.Width
        AltoOriginal = Me.Height

        Call TraducirFormulario()
        ColorFuente = miColorear.Obtenercolorletra
        ColorBorde = cmd_Salir.FlatAppearance.BorderColor

        Me.strsql = _sql
        ' The grid must already have Importe and Visitas columns here, before any data is bound in
        ' Load.
        grid_Clientes.Columns("Importe").Visible = importevisible
        grid_Clientes.Columns("Visitas").Visible = visitasvisible
        Me.lblTitulo.Text = titulo
    End Sub

    Private Sub TraducirFormulario()
        ' Spanish is the form's own language; only other languages are translated through the
        ' database connection.
        If IdiomaTrad <> "es-ES" Then
            miIdioma = New Idiomas()
            miIdioma.TraducirFormulario(cnn, Me)
        End If
    End Sub

    Private Sub frmListadoClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ds = New DataSet
        Me.cargarGridClientes()

    End Sub

    ''' <summary>
    ''' Cargar grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub cargarGridClientes()

        Dim da As New OleDbDataAdapter(Me.strsql, cnn)
        ' Reset drops the old Listado table and its schema, so Fill builds it fresh instead of
        ' appending to the previous rows.
        ds.Reset()
        Dim h As Integer = da.Fill(ds, "Listado")
        Me.grid_Clientes.DataSource = ds.Tables("Listado")

        ' Shows the total row count, not the marked count.
        Me.txtCantidad.Text = ds.Tables("Listado").Rows.Count

        'Cuando se vuelve a cargar no todas estan seleccionadas
        Call ReordenarColumnas()
        For Each fila As DataGridViewRow In grid_Clientes.Rows
            fila.Cells("Enviar").Value = "NO"
        Next

    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub cmdSoloValidos_Click(sender As Object, e As EventArgs) Handles cmdSoloValidos.Click
        'Mostrar solo los correos validos
        Dim x As String = "ValidEmail"
        Me.strsql = strsql.Replace(" and (ValidEmail = true)", x)

        Dim da As New OleDbDataAdapter(Me.strsql, cnn)
        ds.Reset()
        da.Fill(ds, "Listado")
        ' No query names a ValidEmail column, so the replace above leaves the SQL as it is: the rows
        ' whose address IsValidEmail refuses are taken out here.
        For Each fila As DataRow In ds.Tables("Listado").Select()
            If Not IsValidEmail(fila("Email").ToString) Then ds.Tables("Listado").Rows.Remove(fila)
        Next
        Me.grid_Clientes.DataSource = ds.Tables("Listado")
        Me.txtCantidad.Text = ds.Tables("Listado").Rows.Count

        Call ReordenarColumnas()

        For Each fila As DataGridViewRow In grid_Clientes.Rows
            fila.Cells("Enviar").Value = "NO"
        Next
        ' Resets the mark counter, which hides the mailing buttons through the TextChanged
        ' handler.
        Me.txtEmailsSeleccionados.Text = "0"

    End Sub

    Public Function IsValidEmail(email As String) As Boolean
        If email <> String.Empty Then
            Dim expression As New System.Text.RegularExpressions.Regex("^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$")
            Dim match As System.Text.RegularExpressions.Match = expression.Match(email)
            ' A failed match has no captures, so a count above zero means the whole address
            ' matched.
            Return match.Captures.Count > 0
        Else
            Return False
        End If
    End Function

    Private Sub ReordenarColumnas()
        grid_Clientes.Columns("codigocliente").DisplayIndex = 0
        grid_Clientes.Columns("Nombre").DisplayIndex = 1
        grid_Clientes.Columns("Apellidos").DisplayIndex = 2
        grid_Clientes.Columns("Email").DisplayIndex = 3
        grid_Clientes.Columns("Importe").DisplayIndex = 4
        grid_Clientes.Columns("Visitas").DisplayIndex = 5
        grid_Clientes.Columns("Enviar").DisplayIndex = 6
    End Sub

    Private Sub cmdCopiarEmails_Click(sender As Object, e As EventArgs) Handles cmdCopiarEmails.Click
        Dim tempemails As String = ""

        For Each fila As DataGridViewRow In grid_Clientes.Rows
            If fila.Cells("Enviar").Value = "SI" Then
                tempemails += fila.Cells("Email").Value.ToString + ";"
            End If
        Next

        If tempemails.Length > 0 Then
            tempemails = tempemails.Substring(0, tempemails.Length - 1)
        End If
        Me.txtSeleccionados.Text = tempemails

        ' The address list panel opens in the same place as frHijo, and the text is selected so it
        ' is ready to copy.
        Me.frListaCorreos.Location = Me.frHijo.Location
        Me.frListaCorreos.Visible = True
        Me.txtSeleccionados.SelectAll()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closes the address panel and empties its text; the row marks stay as they are.
        Me.txtSeleccionados.Text = ""
        Me.frListaCorreos.Visible = False
    End Sub

    Private Sub cmdMostrarSeleccionados_Click(sender As Object, e As EventArgs) Handles cmdMostrarSeleccionados.Click
        'Muestra solo aquellos que estan seleccionados cmdMostrarSeleccionados/cmdMostrarTodos
        For Each fila As DataGridViewRow In grid_Clientes.Rows
            If fila.Cells("Enviar").Value = "SI" Then
                fila.Visible = True
            Else
                fila.Visible = False
            End If
        Next
        ' The two buttons take turns in the same spot, so only one of them is visible at a time.
        Me.cmdMostrarTodos.Location = Me.cmdMostrarSeleccionados.Location
        Me.cmdMostrarSeleccionados.Visible = False
        Me.cmdMostrarTodos.Visible = True

    End Sub

    Private Sub cmdMostrarTodos_Click(sender As Object, e As EventArgs) Handles cmdMostrarTodos.Click
        For Each fila As DataGridViewRow In Me.grid_Clientes.Rows
            fila.Visible = True
        Next
        Me.cmdMostrarSeleccionados.Visible = True
        Me.cmdMostrarTodos.Visible = False
    End Sub

    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        Dim emailsSeleccionados As List(Of String) = New List(Of String)

        For Each fila As DataGridViewRow In grid_Clientes.Rows
            If fila.Cells("Enviar").Value = "SI" Then
                emailsSeleccionados.Add(fila.Cells("Email").Value.ToString)
            End If
        Next
        ' This form stays hidden while the send dialog is open and comes back once that dialog
        ' closes.
        Me.Hide()
        Dim frmEnvio As frmEnvio = New frmEnvio(emailsSeleccionados)
        Dim res As DialogResult = frmEnvio.ShowDialog()
        Me.Show()
    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim carpeta As String = ""
        ' Any language other than Spanish opens the help in the EN folder.
        If IdiomaTrad <> "es-ES" Then carpeta = "EN"

        tamañoForm.AbrirAyuda(carpeta, Application.StartupPath & "\..\")
    End Sub

    Private Sub chkMarcarTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkMarcarTodos.CheckedChanged
        For Each fila As DataGridViewRow In grid_Clientes.Rows
            ' Checking marks every row "SI" and unchecking marks every row "NO"; the counter is
            ' then set to match.
            fila.Cells("Enviar").Value = IIf(chkMarcarTodos.Checked, "SI", "NO")
        Next

        If chkMarcarTodos.Checked Then
            Me.txtEmailsSeleccionados.Text = grid_Clientes.RowCount
        Else
            Me.txtEmailsSeleccionados.Text = 0
        End If
    End Sub

    Private Sub txtEmailsSeleccionados_TextChanged(sender As Object, e As EventArgs) Handles txtEmailsSeleccionados.TextChanged
        Dim visble As Boolean = False
        ' An empty text counts as zero, so the buttons are hidden.
        If Me.txtEmailsSeleccionados.Text.Length > 0 Then
            If CInt(txtEmailsSeleccionados.Text) > 0 Then visble = True
        End If

        Me.cmdCopiarEmails.Visible = visble
        Me.cmdMostrarSeleccionados.Visible = visble
        Me.cmdEnviarEmail.Visible = visble

    End Sub

    Private Sub grid_Clientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Clientes.CellClick
        ' Reads the current count, taking an empty box as 0; with "3", clearing a mark sets it to
        ' 2 and adding one sets it to 4.
        Dim cantFilasSeleccionadas As Integer = IIf(Me.txtEmailsSeleccionados.Text.Length = 0, 0, Me.txtEmailsSeleccionados.Text)
        ' Only clicks on the Enviar column of a data row count; a header click has RowIndex -1 and
        ' is ignored.
        If e.ColumnIndex = grid_Clientes.Columns("Enviar").Index And e.RowIndex >= 0 Then
            If grid_Clientes.Rows(e.RowIndex).Cells("Enviar").Value = "SI" Then
                grid_Clientes.Rows(e.RowIndex).Cells("Enviar").Value = "NO"
                Me.txtEmailsSeleccionados.Text = cantFilasSeleccionadas - 1
            Else
                grid_Clientes.Rows(e.RowIndex).Cells("Enviar").Value = "SI"

                Me.txtEmailsSeleccionados.Text = cantFilasSeleccionadas + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sorting clears every mark and sets the counter to "0", which hides the mailing buttons.
    ''' </summary>
    Private Sub grid_Clientes_Sorted(sender As Object, e As EventArgs) Handles grid_Clientes.Sorted
        For Each fila As DataGridViewRow In grid_Clientes.Rows
            fila.Cells("Enviar").Value = "NO"
        Next
        Me.txtEmailsSeleccionados.Text = "0"
    End Sub

End Class
