' The voucher part's shared state: what its menus (frm_Principal, frm_PrincipalTPV) set when they open, read by
' its screens. The screens read the same connection, disk, processor and language under other names (the
' order of their arguments tells which); those names answer the values the menu set.
Imports System.Data.OleDb
Imports Utilidades

Namespace Global.App

    Friend NotInheritable Class AppServices

        ''' <summary>A discount voucher applied to the sale (frmSelValeDescuento adds it, the sale reads it).</summary>
        Friend Class AppliedVoucher
            Friend numFactura As Long
            Friend importe As Double
            Friend importe_pendiente As Double
            Friend cantidad_sin_descontar As Double
            Friend saldo As Double

            Friend Sub New(numVale As String, importe As Double, pendiente As Double, sinDescontar As Double, saldo As Double)
                numFactura = Val(numVale)
                Me.importe = importe
                importe_pendiente = pendiente
                cantidad_sin_descontar = sinDescontar
                Me.saldo = saldo
            End Sub
        End Class

        Friend Shared Conexion As OleDbConnection
        Friend Shared Disco As String = ""
        Friend Shared Procesador As String = ""
        Friend Shared DiscoProcesador As String = ""
        Friend Shared IdiomaTrad As String = ""
        Friend Shared NombreBD As String = ""
        Friend Shared FormLayout As Redimensionar
        Friend Shared ReadOnly c_ListaValesDescuento As New List(Of AppliedVoucher)

        ' Electronic invoicing state, set by the screens from FacturacionElectronicaPV.
        Friend Shared ES_ENTORNO_FACTURA_ELECTRONICA As Boolean
        Friend Shared EnviosPendientesTicketBai As Boolean
        Friend Shared TicketBaiActivo As Boolean
        Friend Shared TicketBaiEnviosPendientes As Boolean
        Friend Shared TieneTicketbai As Boolean
        Friend Shared VeriFactuActivo As Boolean
        Friend Shared _ACTIVAR_FACTURACION As Boolean

        ' The installation's options, which no file here sets: a plain installation, with none of them.
        Friend Shared TPV As Boolean
        Friend Shared Gempresa As Long
        Friend Shared empresa As Long
        Friend Shared cLicConexiones As String = ""
        Friend Shared me_cod_configuracion As String = ""
        Friend Shared NomFormHerramientas As String = ""

        ' The wait notice before a report: its text and colour.
        Friend Const mensajeEnvioInforme As String = "Generando el informe..."
        Friend Const colorAvisoTexto As String = "Black"

        ' The company's settings of the refund ticket (ConfiguracionAjustes), joined to the company.
        Friend Const CadenaInner_Ajustes As String = " INNER JOIN Empresa ON ConfiguracionAjustes.nidempr = Empresa.nidempr"
        Friend Shared ReadOnly Property CadenaWhere_Ajustes As String
            Get
                Return " WHERE Empresa.nidempr = " & Gempresa
            End Get
        End Property

        ' The user and workstation that the voucher's print settings are kept under (Configuracion.Clave), and the
        ' till whose working day dates the sale: the installation's disk and processor, as the other screens read them.
        Friend Shared ReadOnly Property usuarioActual As String
            Get
                Return Disco
            End Get
        End Property
        Friend Shared ReadOnly Property nombrePuesto As String
            Get
                Return Procesador
            End Get
        End Property
        Friend Shared ReadOnly Property Settings As String
            Get
                Return DiscoProcesador
            End Get
        End Property

        ' The connection under the names the screens read it.
        Friend Shared ReadOnly Property gc As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property conn As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property G_Key As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property gDatosConexion As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property gc_usuario_login As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property server As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property
        Friend Shared ReadOnly Property CadenaConexion As OleDbConnection
            Get
                Return Conexion
            End Get
        End Property

        ' The disk.
        Friend Shared ReadOnly Property G_NombreEmpresaTpv As String
            Get
                Return Disco
            End Get
        End Property
        Friend Shared ReadOnly Property idioma As String
            Get
                Return Disco
            End Get
        End Property
        Friend Shared ReadOnly Property gc_cajon_tactil As String
            Get
                Return Disco
            End Get
        End Property
        Friend Shared ReadOnly Property gFicheroUsuario As String
            Get
                Return Disco
            End Get
        End Property
        Friend Shared ReadOnly Property username As String
            Get
                Return Disco
            End Get
        End Property

        ' The processor.
        Friend Shared ReadOnly Property user As String
            Get
                Return Procesador
            End Get
        End Property
        Friend Shared ReadOnly Property Escaner As String
            Get
                Return Procesador
            End Get
        End Property
        Friend Shared ReadOnly Property compruebas As String
            Get
                Return Procesador
            End Get
        End Property
        Friend Shared ReadOnly Property gFicheroIdioma As String
            Get
                Return Procesador
            End Get
        End Property
        Friend Shared ReadOnly Property password As String
            Get
                Return Procesador
            End Get
        End Property

        ' The language.
        Friend Shared ReadOnly Property nombreUsuario As String
            Get
                Return IdiomaTrad
            End Get
        End Property
        Friend Shared ReadOnly Property grantotal As String
            Get
                Return IdiomaTrad
            End Get
        End Property
        Friend Shared ReadOnly Property gc_configuracion As String
            Get
                Return IdiomaTrad
            End Get
        End Property
        Friend Shared ReadOnly Property catalog As String
            Get
                Return IdiomaTrad
            End Get
        End Property
        Friend Shared ReadOnly Property _Idioma As String
            Get
                Return IdiomaTrad
            End Get
        End Property

        ''' <summary>Translates the form's texts into the language chosen at start.</summary>
        Friend Shared Sub TraducirFormulario(formulario As Control)
            If Conexion Is Nothing Then Exit Sub
            Dim traductor As New Idiomas
            traductor.TraducirFormulario(Conexion, formulario)
        End Sub

        ''' <summary>The e-invoices are sent at once (no queue for later sending here).</summary>
        Friend Shared Function ModoAsincrono() As Boolean
            Return False
        End Function

        ' Layout touches (resize, register, rounding, dark buttons, full width) and the listings button's setting: their
        ' callers tell nothing of what they apply, so they change nothing; the forms keep their designer layout.
        Friend Shared Sub Redimensionar(formulario As Form)
        End Sub
        Friend Shared Sub Auto_Ajustable(formulario As Form)
        End Sub
        Friend Shared Sub RegistrarFormulario(formulario As Form)
        End Sub
        Friend Shared Sub SuperWidth(marco As Control)
        End Sub
        Friend Shared Sub RedondearFrame(marco As Control)
        End Sub
        Friend Shared Sub AjustarBotonesOscuros(marco As Control)
        End Sub
        Friend Shared Sub cargarConfSql(bd As ConexionBD, boton As Control)
        End Sub
    End Class

End Namespace

Namespace Global.App
    ''' <summary>The empty values the screens put back when they close.</summary>
    Friend NotInheritable Class DefaultValues
        Friend Shared ReadOnly UsuarioLanzaFormularios As Object = Nothing
    End Class
End Namespace
