' Holds the names of the technical-sheet tables, columns and queries, the grid column positions
' and the moulding zone tags, together with the startup and loading routines the rest of
' frmPrincipal calls. PasarParametrosArrancada copies the startup values into the fields the other
' parts read, and the small loaders only forward to CargaColor, CargaMoldeados or
' cargarDatosCliente. Zone buttons are highlighted by colour and their Tag is recorded as the last
' zone. An edited client note is written back through a parameterized OleDb update. Imprimir
' records each print request as a line of text, and the printer warning form is built fresh on
' each call.
Imports System.Data.OleDb

' Los nombres de las tablas y campos de la ficha, las columnas de las rejillas y los pasos de carga de
' cada solapa.
Partial Public Class frmPrincipal

    Private Const cTablaDetalleColor As String = "FT_COLOR_DETALLE"
    Private Const nombreVistaColor As String = "FT_VISTA_COLOR"
    Private Const nombreTablaMoldeados As String = "FT_MOLDEADOS"
    ''' <summary>
    ''' The moulding view and the moulding table share one name.
    ''' </summary>
    Private Const nombreVistaMoldeados As String = nombreTablaMoldeados
    Private Const cmpCodigoLinea As String = "FT_COD_LINEA"
    Private Const cmpCodigoFicha As String = "FT_COD_FICHA"
    Private Const cmpTipoMoldeado As String = "FT_TIPO_MOLDEADO"
    Private Const cmpTipoMolde As String = "FT_TIPO_MOLDE"
    Private Const cmpTiempoExposicion As String = "FT_TIEMPO_EXPOSICION"
    Private Const cmpCalor As String = "FT_CALOR"
    Private Const cmpTiempoCalor As String = "FT_TIEMPO_CALOR"
    Private Const cmpTipoCalor As String = "FT_TIPO_CALOR"
    Private Const cmpObservacionesMolde As String = "FT_OBSERVACIONES"
    ''' <summary>
    ''' Moulding notes and colour notes use the same column name.
    ''' </summary>
    Private Const cmpObservacionesColor As String = "FT_OBSERVACIONES"
    Private Const cmpCodigoUsuario As String = "FT_USER"
    Private Const cmpFechaHora As String = "FT_FECHA"
    Private Const cmpProducto As String = "FT_PROD"
    Private Const cmpCantidad As String = "FT_CANT"
    Private Const cmpRaiz As String = "FT_RAIZ"
    Private Const cmpMedio As String = "FT_MEDIO"
    Private Const cmpPuntas As String = "FT_PUNTAS"
    ' El código nuevo de una tabla es su número de filas más uno.
    Private Const iTFuncionObtenerCod As String = "SELECT COUNT(*) AS Cuenta FROM "
    ''' <summary>
    ''' Must match the alias in the COUNT query above.
    ''' </summary>
    Private Const iTCampoObtenerCod As String = "Cuenta"
    ''' <summary>
    ''' Starts with a space so it can be appended straight to a query, sorting its rows by FT_FECHA.
    ''' </summary>
    Private Const iTFuncionCargaVistas As String = " ORDER BY " & cmpFechaHora
    ''' <summary>
    ''' Carga_Producto appends the product code right after the =, without quotes.
    ''' </summary>
    Private Const sConsulta As String = "SELECT Descripcion AS PR_DESCRIPCION FROM Productos WHERE Codigo = "
    Private Const iTConstanteLeft As Integer = 1
    Private Const cMas As String = "+"
    Private Const cMenos As String = "-"
    Private Const conConexionAccess As String = "PROVIDER=Microsoft.ACE.OLEDB.12.0;Data Source="
    ''' <summary>
    ''' Starts with a backslash so it can follow a folder path in the Data Source.
    ''' </summary>
    Private Const conBaseDatosAccess As String = "\BaseDatos.accdb"
    Private Const sblTipoDisco_Procesador As String = "SELECT disco, procesador FROM Parametro"
    Private Const STblDisco As String = "disco"
    Private Const STblProcesador As String = "procesador"

    Private CodigoModificado As Long
    Private ModoModificarMoldeados As Boolean

    Private Enum Columnas
        FechaHora = 0
        Tipo = 1
        TipoMolde = 2
        TiempoExposicion = 3
        Calor = 4
        TiempoCalor = 5
        TipoCalor = 6
        Observaciones = 7
        ''' <summary>
        ''' ObservacionesMolde is a second name for column 7.
        ''' </summary>
        ObservacionesMolde = 7
        Codigo = 8
    End Enum

    Private Enum ColumnasColor
        FechaHora = 0
        Producto = 1
        Cantidad = 2
        Raiz = 3
        ''' <summary>
        ''' Codigo sits at position 4, between Raiz and Medio.
        ''' </summary>
        Codigo = 4
        Medio = 5
        Puntas = 6
        TiempoCalor = 7
        TipoCalor = 8
        Observaciones = 9
    End Enum

    Private Enum TipoArray
        dosDimensiones
    End Enum

    ''' <summary>Las zonas de moldeado, con el Tag de su botón.</summary>
    Private NotInheritable Class TiposMoldeado
        Public Const Prensadas As String = "P"
        Public Const Limpio As String = "L"
        Public Const MuyFinas As String = "MF"
    End Class

    ''' <summary>
    ''' Read on each access, so it follows the colour scheme in force at that moment.
    ''' </summary>
    Private ReadOnly Property cColorPreseleccionado As System.Drawing.Color
        Get
            Return colores.ObtenerColor_Foco
        End Get
    End Property

    ''' <summary>Los valores de arranque, en los campos con que los leen las demás partes del formulario.</summary>
    Private Sub PasarParametrosArrancada()
        ' lanzarPrincipal calls this first, so these fields already hold their values when the
        ' colour scheme is built from conn.
        conn = conex
        baseDeDatos = conRibbontroll
        redimens = redimensionar1
        codCliente = cliente_G
        codUsuario = perfil
        serv = disco_g
        BDConfig = proc_g
        dirImagen = idiomaTraduccion
    End Sub

    Private Sub sub_inicializardtpFichas()
        ocultarSolapas()
        ColocarPanales()
    End Sub

    Private Sub sub_cargarCodigogridFicha()
        ' CodigoFicha must be set before cargarDatosCliente runs.
        CodigoFicha = codCliente
        cargarDatosCliente()
    End Sub

    Private Sub sub_cargarCodigogridFichaColor()
        CargaColor()
    End Sub

    Private Sub sub_cargarCodigogridFichaMoldeados()
        CargaMoldeados()
    End Sub

    Private Sub cargarGridTrabColor()
        CargaColor()
    End Sub

    Private Sub cargarGridTrabMold()
        CargaMoldeados()
    End Sub

    Private Sub pulsarboton(boton As Button, veces As Integer)
        ' A count of zero or less clicks nothing.
        For i As Integer = 1 To veces
            boton.PerformClick()
        Next
    End Sub

    Private Sub InicializarFicha(boton As Button, tipo As TipoArray)
        ' Clears the moulding fields, then paints the button in the focus colour and records its
        ' Tag as the last zone.
        LimpiarMoldeado()
        CambiarColorClick(boton, cColorPreseleccionado)
    End Sub

    Private Sub CambiarColorClick(boton As Button, color As System.Drawing.Color)
        ColocarIndicadores()
        boton.BackColor = color
        ' The button's Tag is kept as the zone chosen last.
        ultimoBotonZona = boton.Tag
    End Sub

    Private Sub vaciarTrabajos()
        txtTipoMolde.Text = ""
        txtTiempoExposicion.Text = ""
        txtTiempoCalor.Text = ""
        txtTipoCalor.Text = ""
        txtObservacionesMolde.Text = ""
        ' Clears the moulding boxes and the heat check box and leaves the colour boxes alone.
        chkCalor.Checked = False
    End Sub

    ''' <summary>El texto de la zona de moldeado (P, L o MF): el de su botón.</summary>
    Private Function obtenerTipo(tipo As Object) As String
        For Each boton In {cmdZonaP, cmdZonaL, cmdZonaMF}
            ' Tags and the argument are compared as strings: "MF" returns cmdZonaMF's text, and a
            ' value matching no button returns "".
            If CStr(boton.Tag) = CStr(tipo) Then Return boton.Text
        Next
        Return ""
    End Function

    Private Sub AplicarColores()
        ' Colours the panels first, then reads the text and border colours, as the end of
        ' lanzarPrincipal does.
        CoordinarFuente()
        colorLetra = colores.Obtenercolorletra
        colorBorde = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    ''' <summary>Guarda el texto editado en la fila de la observación elegida (Observacion, Fecha y Empleado en txtobs.Tag).</summary>
    Private Sub ModificarObservacion()
        ' Parts 0 to 2 are Observacion, Fecha and Empleado, in the order
        ' cmdModificarObservacion_Click joined them.
        Dim partes() As String = Split(txtobs.Tag, "^")
        Using cmd As New OleDbCommand("UPDATE Observaciones SET Observacion = ? WHERE CodCliente = ? AND Observacion = ? AND FechaObservacion = ? AND EMPLEADO = ?", conn)
            ' OleDb matches parameters by position, so the five values must be added in the order
            ' of the ? marks.
            cmd.Parameters.AddWithValue("?", txtobs.Text)
            cmd.Parameters.AddWithValue("?", CStr(codCliente))
            ' The old text is part of the WHERE clause, so every row of this client with the same
            ' text, date and employee is updated.
            cmd.Parameters.AddWithValue("?", partes(0))
            cmd.Parameters.AddWithValue("?", partes(1))
            cmd.Parameters.AddWithValue("?", partes(2))
            cmd.ExecuteNonQuery()
        End Using
        frModObsCaja.Visible = False
        ' The edit panel is hidden and the list is reloaded so it shows the new text.
        cargarObservacionesCli()
    End Sub

    ''' <summary>La impresión de la ficha: la impresora de fichas no está en este repositorio; guarda lo que imprimiría.</summary>
    Friend Class Imprimir
        ''' <summary>
        ''' Shared by all Imprimir instances; each request adds one tab-separated line holding
        ''' printer, copies, code, title and footer.
        ''' </summary>
        Public Shared ReadOnly Impresos As New List(Of String)
        Public Sub New(bd As Utilidades.ConexionBD, nombreBD As String)
        End Sub
        Public Sub ImprimirFichaTecnica(impresora As String, copias As Integer, codigo As Long, titulo As String, pie As String)
            Impresos.Add(String.Join(vbTab, {impresora, CStr(copias), CStr(codigo), titulo, pie}))
        End Sub
    End Class

    ''' <summary>Aviso de que el puesto no tiene impresora configurada.</summary>
    Friend Class frmAvisoImpresora
        Inherits Form
        Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String) As frmAvisoImpresora
            ' Each call returns a new form, whatever the arguments.
            Return New frmAvisoImpresora
        End Function
    End Class
End Class
