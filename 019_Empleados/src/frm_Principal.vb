' Manages employees in a Windows Forms screen: it lists rows of the Empleados table in a grid,
' shows the chosen employee through MostrarEmpleado, moves through rows with first, previous, next
' and last buttons, and lets a new employee be added only while the item limit allows it. Either
' constructor fills the shared connection, path and helper fields and then calls lanzarPrincipal
' and LoadLanguageFromDatabase. The Load handler then builds a new ConexionBD around _connection
' and runs the migration check, initial settings, grid, regional label and first employee display
' in that order. The connection, paths, _resizer and _licenseSerial are handed on to child forms.
Imports Empleados.EnumsNET
Imports Utilidades
Imports System.Data.OleDb
Imports System.Reflection

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

#Region "DECLARACIONES"

    Dim _isLoading As Boolean = True
    Dim _isEditing As Boolean = False
    Dim _isNew As Boolean = False
    Dim _dataSet As New DataSet
    ''' <summary>
    ''' Set by CargarDatosMigracion when the first row read has an empty, null, "CA" or "CF"
    ''' M2_empleado value.
    ''' </summary>
    Public _isDirty As Boolean = False
    ''' <summary>
    ''' Holds the IdEmpleado of that first row when its M2_empleado is "CA" or "CF", and stays empty
    ''' otherwise.
    ''' </summary>
    Dim _savedCode As String = ""
    ''' <summary>
    ''' Filled from Configuracion.prioridadform in CargarDatosIniciales.
    ''' </summary>
    Dim _currentId2 As Long = 0
    Dim _searchText As String = ""
    Dim _canEdit As Boolean = False
    Dim _inEditMode As Boolean = False
    Dim _lastCode As String = ""
    ''' <summary>
    ''' Text shown in Label22, with "Cod. Postal" as the fallback.
    ''' </summary>
    Private _IdentificacionReg As String = ""

    'Parámetros de Conexión

    'Ventanas 

    'Tratamiento de Idioma

    'Tratamientos comunes
    Dim _initialVariables As New VariablesIniciales

#End Region

    Private Sub ExitForm(sender As System.Object, e As System.EventArgs) Handles cmd_Salir.Click
        _activeInstance = Nothing
        Me.Close()
    End Sub


#Region "CONSTRUCTORES y CARGA INICIAL"
    ''' <summary>
    ''' Reuses the caller's open connection and Redimensionar instead of opening new ones, and
    ''' stores idiomaTrad in _licenseSerial.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String)

        _connection = conexion
        _diskPath = disco
        _licenseCompany = proc
        ' The Colorear key joins the assembly name, cFrm and this form's full type name.
        _colorer = New Colorear(_connection, _diskPath, _licenseCompany, Assembly.GetExecutingAssembly.GetName.Name & cFrm & Me.GetType.ToString)

        _resizer = tamaño
        _licenseSerial = idiomaTrad

        'RUTA 
        _helpText = _diskPath & _licenseCompany
        Me.AbroConexionInformes()

        Me._caption = obtenerNombreBD()

        Me.lanzarPrincipal()
        Me.LoadLanguageFromDatabase()
    End Sub

    ''' <summary>
    ''' Reads the disk and processor values into the fields, then opens its own ConexionBD and takes
    ''' its underlying connection as _connection.
    ''' </summary>
    Sub New()

        '--- Traigo los parametros de conexión principal ------- 
        ObtenerDisco_Procesador(_diskPath, _licenseCompany)

        _helpText = _diskPath & _licenseCompany
        Me.AbroConexionInformes()

        'Los parámetros de conexión ya permanecen en el objeto de conexión
        _dbConnection = ConexionBD.AbrirConexion()
        'UNICA CONEXION
        _connection = _dbConnection._conexion

        'Obtengo el nombre del ejecutable 
        Me._caption = obtenerNombreBD()

        'objeto para redimensionar ventanas.
        _resizer = New Redimensionar(_connection, _diskPath, _licenseCompany)

        _colorer = New Colorear(_connection, _diskPath, _licenseCompany, Assembly.GetExecutingAssembly.GetName.Name & cFrm & Me.GetType.ToString)


        Me.lanzarPrincipal()
        Me.LoadLanguageFromDatabase()

    End Sub


#End Region


#Region "IMPORTAR DATOS DE MIGRACION"
    ''' <summary>
    ''' Only the first returned row is checked; with no rows both flags stay at their reset values.
    ''' </summary>
    Public Sub CargarDatosMigracion()
        _savedCode = ""
        _isDirty = False

        Dim dr As DataTableReader = _dbConnection.ConsultaBD_DataTableReader("Select M2_empleado, IdEmpleado " &
                                                                        "from Empleados " &
                                                                        "where M2_empleado < 999999999")
        If dr.Read Then
            If IsDBNull((dr("M2_empleado"))) Then
                _isDirty = True
                _savedCode = ""
            Else
                ' These checks are independent; any value other than "", "CA" or "CF" leaves
                ' _isDirty False.
                If dr("M2_empleado") = "" Then
                    _isDirty = True
                    _savedCode = ""
                End If
                If dr("M2_empleado") = "CA" Then
                    _isDirty = True
                    _savedCode = dr("IdEmpleado")
                End If
                If dr("M2_empleado") = "CF" Then
                    _isDirty = True
                    _savedCode = dr("IdEmpleado")
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The order matters: the grid must be bound before MostrarEmpleado, and the connection and
    ''' Utilidades1 must exist before any query or limit check.
    ''' </summary>
    Private Sub LoadEmployeeScreen(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Inicializo la conexión

        _dbConnection = New ConexionBD(_connection)
        _licenseChecker = New Utilidades1(_dbConnection, _diskPath, _licenseCompany, _caption, Application.StartupPath)

        Me.CargarDatosMigracion()

        ' inicializacion de los datos de las colecciones declaradas antes
        Me.CargarDatosIniciales()

        'Cargamos los empleados y cargamos el grid
        cargarGridEmpleados()

        'Cargo nombre de identificacion regional del pais en el panel de controles 
        Cargaridentificacionregional()

        'Cargo el primer empleado 
        Me.MostrarEmpleado()


        'ocultar los botones de contadores y configuración de config 
        If Me._caption.Contains("Config.exe") Or Me._caption.Contains("config.exe") Then
            Frame4.Visible = False
            Me.cmdContConfi.Visible = False
        End If

    End Sub

    Public Sub CargarDatosIniciales()
        Dim dr As DataTableReader

        dr = _dbConnection.ConsultaBD_DataTableReader("Select Descabreviada,Direccion,pais from Empresa")
        If dr.Read Then

            ' Both flags get the same value: True only when Empresa.pais equals cTrueFalse.Si.
            _isNew = IIf(dr("pais") = cTrueFalse.Si, True, False)
            _isEditing = IIf(dr("pais") = cTrueFalse.Si, True, False)

        End If
        ' Single quotes in _helpText are doubled so the value cannot end the SQL literal early.
        dr = _dbConnection.ConsultaBD_DataTableReader("Select Euro,prioridadform from Configuracion where IdConfiguracion='" & Replace(_helpText, "'", "''") & "'")
        If dr.Read Then
            ' With no matching Configuracion row, _currentId2 keeps its previous value.
            _currentId2 = dr("prioridadform")
        End If
    End Sub

    Public Sub Cargaridentificacionregional()
        Dim dr As DataTableReader

        dr = _dbConnection.ConsultaBD_DataTableReader("Select IDENTIFICACIONREGIONAL from Empresa")
        If dr.Read Then
            ' Both a null column and an empty Empresa table fall back to "Cod. Postal".
            _IdentificacionReg = IIf(IsDBNull(dr("IDENTIFICACIONREGIONAL")), "Cod. Postal", dr("IDENTIFICACIONREGIONAL"))
        Else
            _IdentificacionReg = "Cod. Postal"
        End If


        Label22.Text = _IdentificacionReg
    End Sub

    Public Sub cargarGridEmpleados()
        Dim _sql As String

        ' Uses the same M2_empleado filter as the migration query, so the grid and the check see
        ' the same rows.
        _sql = "SELECT * " &
                "FROM Empleados " &
                "WHERE M2_empleado<999999999 "

        Dim dt As DataTable = _dbConnection.ConsultaBD_DataTable(_sql)

        grid_Empleados.DataSource = dt

        ' Every column is hidden first, then a column is shown only if its lowercased name equals
        ' cIdEmpleado or cNombre, or its lowercased header equals clblTitulo_01, so those
        ' constants match only in lowercase.
        For i As Integer = 0 To grid_Empleados.Columns.Count - 1
            grid_Empleados.Columns(i).Visible = False
            If LCase(grid_Empleados.Columns(i).Name) = cIdEmpleado = True Or
                LCase(grid_Empleados.Columns(i).Name) = cNombre = True Or
                LCase(grid_Empleados.Columns(i).HeaderText) = clblTitulo_01 = True Then
                grid_Empleados.Columns(i).Visible = True
            End If
        Next i

    End Sub

    Private Sub ShowHelp(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        Dim nombrePagina As String = ""

        ' The page name stays empty unless the executable is cMantenimientoExe.
        If Me._caption = cMantenimientoExe Then
            nombrePagina = cAyudaMantenimiento
        End If

        ' The help file name is the title with cHtml removed, lowercased, then given cHtml again;
        ' a title "Empleados" gives StartupPath & cRutaAyuda & "empleados" & cHtml.
        _resizer.AbrirAyuda(nombrePagina, Application.StartupPath & cRutaAyuda & LCase(Replace(Me.lblTitulo.Text, cHtml, "")) & cHtml)
    End Sub


#Region "PROCEDIMIENTOS Y FUNCIONES COMUNES"

    Private Sub OpenRegionalConfig(sender As Object, e As EventArgs) Handles Bandera.Click
        ' The regional settings form gets the same connection and helpers as this form.
        Dim frm As New ConfRegional.frm_Principal(_connection, _diskPath, _licenseCompany, _resizer, _licenseSerial)

        frm.Show()

    End Sub

#End Region

    Private Sub SelectClickedRow(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Empleados.CellClick
        Dim nRowIndex As Long

        nRowIndex = e.RowIndex

        ' A click outside the data rows, such as a header click with RowIndex -1, falls back to
        ' the first row.
        If nRowIndex < 0 Or nRowIndex >= grid_Empleados.Rows.Count Then
            nRowIndex = 0
        End If

        grid_Empleados.ClearSelection()
        ' The current cell moves before MostrarEmpleado runs, so the display follows the newly
        ' selected row.
        grid_Empleados.CurrentCell = grid_Empleados.Rows(CInt(nRowIndex)).Cells("IdEmpleado")
        grid_Empleados.Refresh()

        Me.MostrarEmpleado()

    End Sub

    Private Sub AddEmployee(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNuevo.Click

        ' ComprobarLimiteItems decides, from the configuration, whether another employee may be
        ' added.
        If _licenseChecker.ComprobarLimiteItems(cTablaEmpleado) Then 'buscamos limite segun config
            _canEdit = True

            Me.lblMensajeEliminar.Visible = False
            Call LimpiarFormulario()
            Call DesHabilitarControlesDatos()
            Me.txtnombre.Focus()
            ' Marks the form as being in the add state for later save handling.
            _pendingAction = cEstadoFormAltas

        Else
            'si ha llegado al límite muestro aviso 
            Dim AvisoLimite As New Avisos.frmAvisoLimite(_connection, _diskPath, _licenseCompany, _resizer, _licenseSerial, cTablaEmpleado)
            AvisoLimite.ShowDialog()
        End If

    End Sub


#Region "Controles de Botones de Desplazamiento"

    Private Sub SelectNextRow(sender As System.Object, e As System.EventArgs) Handles cmdSiguiente.Click
        If grid_Empleados.RowCount > 0 Then
            Dim nRowIndex As Long

            'nos situamos sobre grid_Empleados
            If grid_Empleados.CurrentRow Is Nothing Then
                nRowIndex = 0
            Else
                ' Moves one row down and clamps at the end: with 5 rows and the current row at
                ' index 4, index 5 becomes 4.
                nRowIndex = grid_Empleados.CurrentRow.Index + 1
            End If

            If nRowIndex >= grid_Empleados.Rows.Count Then
                nRowIndex = grid_Empleados.Rows.Count - 1
            End If

            grid_Empleados.ClearSelection()
            grid_Empleados.CurrentCell = grid_Empleados.Rows(CInt(nRowIndex)).Cells(cIdEmpleado)
            grid_Empleados.Refresh()

            Me.MostrarEmpleado()
        End If

    End Sub

    Private Sub SelectLastRow(sender As System.Object, e As System.EventArgs) Handles cmdUltimo.Click
        If grid_Empleados.RowCount > 0 Then
            grid_Empleados.ClearSelection()
            ' Jumps to the last row by its RowCount - 1 index.
            grid_Empleados.CurrentCell = grid_Empleados.Rows(grid_Empleados.RowCount - 1).Cells(cIdEmpleado)
            grid_Empleados.Refresh()
            Me.MostrarEmpleado()
        End If

    End Sub

    Private Sub SelectPreviousRow(sender As System.Object, e As System.EventArgs) Handles cmdAnterior.Click

        If grid_Empleados.RowCount > 0 Then
            Dim nRowIndex As Long

            If grid_Empleados.CurrentRow Is Nothing Then   'buscamos la fila seleccionada en grid_Empleados
                nRowIndex = 0
            Else    'nos situamos sobre grid_empleados
                ' Moves one row up and clamps at 0, so pressing it on the first row keeps that
                ' row.
                nRowIndex = grid_Empleados.CurrentRow.Index - 1
                If nRowIndex < 0 Then
                    nRowIndex = 0
                End If
            End If

            grid_Empleados.ClearSelection()
            grid_Empleados.CurrentCell = grid_Empleados.Rows(CInt(nRowIndex)).Cells(cIdEmpleado)
            grid_Empleados.Refresh()

            Me.MostrarEmpleado()
        End If

    End Sub

    Private Sub SelectFirstRow(sender As System.Object, e As System.EventArgs) Handles cmdPrimero.Click
        If grid_Empleados.RowCount > 0 Then
            grid_Empleados.ClearSelection()
            ' Jumps to row 0 and then refreshes the display.
            grid_Empleados.CurrentCell = grid_Empleados.Rows(0).Cells(cIdEmpleado)
            grid_Empleados.Refresh()
            Me.MostrarEmpleado()
        End If

    End Sub

#End Region


End Class
