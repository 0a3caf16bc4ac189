' The globals the voucher screens read by name. frm_Principal sets the connection, disk, processor, size and
' language under its names, frm_PrincipalTPV under AppServices'; both are the same values, and the names the
' other screens read them under (the order of their arguments tells which) answer them too.
Imports System.Data.OleDb
Imports App
Imports Utilidades

Friend Module Globales

    Friend RutaInstalacion As String = ""

    Friend Property ConexionActiva As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
        Set(value As OleDbConnection)
            AppServices.Conexion = value
        End Set
    End Property
    Friend Property DiscoInstalacion As String
        Get
            Return AppServices.Disco
        End Get
        Set(value As String)
            AppServices.Disco = value
        End Set
    End Property
    Friend Property ProcesadorInstalacion As String
        Get
            Return AppServices.Procesador
        End Get
        Set(value As String)
            AppServices.Procesador = value
        End Set
    End Property
    Friend Property IdiomaTraduccion As String
        Get
            Return AppServices.IdiomaTrad
        End Get
        Set(value As String)
            AppServices.IdiomaTrad = value
        End Set
    End Property
    Friend Property FormLayout As Redimensionar
        Get
            Return AppServices.FormLayout
        End Get
        Set(value As Redimensionar)
            AppServices.FormLayout = value
        End Set
    End Property
    Friend Property NombreBaseDatos As String
        Get
            Return AppServices.NombreBD
        End Get
        Set(value As String)
            AppServices.NombreBD = value
        End Set
    End Property

    ' The connection.
    Friend ReadOnly Property _cone As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property
    Friend ReadOnly Property cadena As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property
    Friend ReadOnly Property gConexionBD As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property
    Friend ReadOnly Property CadenaConexION As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property
    Friend ReadOnly Property cn As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property
    Friend ReadOnly Property _instanciaPrincipalAplicacion As OleDbConnection
        Get
            Return AppServices.Conexion
        End Get
    End Property

    ' The disk.
    Friend ReadOnly Property usuario As String
        Get
            Return AppServices.Disco
        End Get
    End Property
    Friend ReadOnly Property gColorFondo As String
        Get
            Return AppServices.Disco
        End Get
    End Property
    Friend ReadOnly Property CodUsuario As String
        Get
            Return AppServices.Disco
        End Get
    End Property
    Friend ReadOnly Property _nombreInstancia As String
        Get
            Return AppServices.Disco
        End Get
    End Property

    ' The processor.
    Friend ReadOnly Property nombreRed As String
        Get
            Return AppServices.Procesador
        End Get
    End Property
    Friend ReadOnly Property gColorFondoCabeceras As String
        Get
            Return AppServices.Procesador
        End Get
    End Property
    Friend ReadOnly Property f_color As String
        Get
            Return AppServices.Procesador
        End Get
    End Property
    Friend ReadOnly Property CodDependiente As String
        Get
            Return AppServices.Procesador
        End Get
    End Property
    Friend ReadOnly Property _demo As String
        Get
            Return AppServices.Procesador
        End Get
    End Property

    ' The workstation: the till's terminal, read under these names.
    Friend ReadOnly Property _nombreTerminal As String
        Get
            Return AppServices.Procesador
        End Get
    End Property
    Friend ReadOnly Property gPuesto As String
        Get
            Return AppServices.Procesador
        End Get
    End Property

    ''' <summary>The name of the window in front (the help chooses its topic by it).</summary>
    Friend ReadOnly Property _formularioActivo As String
        Get
            Return If(Form.ActiveForm Is Nothing, "", Form.ActiveForm.Name)
        End Get
    End Property

    ' The language and the database name.
    Friend ReadOnly Property Idioma As String
        Get
            Return AppServices.IdiomaTrad
        End Get
    End Property
    Friend ReadOnly Property DatosAviso As String
        Get
            Return AppServices.IdiomaTrad
        End Get
    End Property
    Friend ReadOnly Property _gestor As String
        Get
            Return AppServices.IdiomaTrad
        End Get
    End Property
    Friend ReadOnly Property DatosLicencia As String
        Get
            Return AppServices.NombreBD
        End Get
    End Property

    ''' <summary>The discount vouchers applied to the sale: the list the picker fills and the sale reads.</summary>
    Friend ReadOnly Property listaNumVales As List(Of AppServices.AppliedVoucher)
        Get
            Return AppServices.c_ListaValesDescuento
        End Get
    End Property

    ''' <summary>Colours the form that holds the panel, as the other screens colour theirs.</summary>
    Friend Sub ColorearFormulario(marco As Control)
        Dim formulario As Form = marco.FindForm()
        If formulario Is Nothing OrElse AppServices.Conexion Is Nothing Then Exit Sub
        Dim colores As New Colorear(AppServices.Conexion, AppServices.Disco, AppServices.Procesador, formulario.GetType.ToString)
        colores.ColorearFormulario(formulario)
    End Sub

    ''' <summary>The listings button, as frm_PrincipalTPV sets it up.</summary>
    Friend Sub ConfigurarBotonListados(bd As ConexionBD, boton As Control)
        AppServices.cargarConfSql(bd, boton)
    End Sub

    ''' <summary>The zoom label's format: its sizes are not in this repository; the designer's stay.</summary>
    Friend Sub FormatearZoom(formulario As Form)
    End Sub

    ''' <summary>Resizes the form with the size the menu handed in (as AppServices.FormLayout does).</summary>
    Friend Sub CambiarTamaño(formulario As Form, ancho As Double, alto As Double, nuevoAncho As Double, nuevoAlto As Double, cambiar As Boolean)
        AppServices.FormLayout.CambiarTamaño(formulario, ancho, alto, nuevoAncho, nuevoAlto, cambiar)
    End Sub

    Friend Sub ReducirResolucion(formulario As Form)
        AppServices.FormLayout.ReducirResolucion(formulario)
    End Sub
End Module

''' <summary>The program's database, where frm_VenderBono keeps its print settings and instalments.</summary>
Friend Module BaseDatosPrograma
    Friend ReadOnly proveedor As String = Global.Utilidades.Utilidades.ProveedorAccess
    Friend ReadOnly rutaBaseDatos As String = "\" & Global.Utilidades.ConexionConfig.NombreBBDD
End Module
