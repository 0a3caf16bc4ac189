Imports System.Data.OleDb
Imports PanelTactil

''' <summary>
''' Lo que comparten las pantallas de la parte: lo que frmClientesConDeuda recibe al abrirse (conexión, disco,
''' procesador, tamaño, idioma) y lo que las demás leen de ella. Cada pantalla lo lee con su propio nombre;
''' esos nombres leen aquí el único valor que se guarda. Lo que ninguna pantalla guarda queda vacío.
''' </summary>
Namespace Global.Holders

    Public Module AppState
        Public Connection As OleDbConnection
        Public Database2 As Utilidades.ConexionBD
        Public FormResizer As Utilidades.Redimensionar
        Public Disco As String = ""
        Public Procesador As String = ""
        Public RutaAplicacion As String = ""
        Public NombreBD As String = ""
        Public Idioma As String = ""
        Public Traductor As New Utilidades.Idiomas
        Public connectJoyas As OleDbConnection
        Public ColorBordesBONMasCLARO As Color
        Public id_migracion As String = ""
        Public migracion As Boolean
        ''' <summary>Cifras decimales de los importes: ninguna pantalla de la parte las guarda; -1 es el valor del sistema (como FormatNumber).</summary>
        Public Decimales As Integer = -1

        ' Lo que las pantallas de la parte leen y ninguna guarda.
        Public CompanyCode, StoreCode, CompanyId, StoreId, UserCode, PrintCompanyCode, CurrencyCode, CurrencySymbol,
               PrinterText, ReceiptPrinter, WorkMode, TypeFilter, Usuario_Actual, bd_nombre, G_USUARIO, G_CONTRASENA,
               G_VERSION_PROGRAMA, USUARIO, ConexTic, ConexRec, ConexionCentral, _bbddLocal, _conexionCentral As String
        Public FilterByType, letras_en_los_campos, ReplicarCambios, ActivarColorBoton As Boolean
        Public ColorFuenteBoton, ColorFondoBoton, ColorBoton As Color

        ' Los mismos valores con los nombres con que los leen frmCobro, frmEmpleados, frmDinDeposito,
        ' frmModificarDetallePago y frmSelTarjetaRegalo.
        Public ReadOnly Property CurrentUser As String
            Get
                Return Disco
            End Get
        End Property
        Public ReadOnly Property UserId As String
            Get
                Return Disco
            End Get
        End Property
        Public ReadOnly Property IdTerminal As String
            Get
                Return Disco
            End Get
        End Property
        Public ReadOnly Property GnModulo_ConexionNueva As String
            Get
                Return Disco
            End Get
        End Property
        Public ReadOnly Property CurrentTerminal As String
            Get
                Return Procesador
            End Get
        End Property
        Public ReadOnly Property FormNames As String
            Get
                Return Procesador
            End Get
        End Property
        Public ReadOnly Property IdUsuario As String
            Get
                Return Procesador
            End Get
        End Property
        Public ReadOnly Property GnModulo_empleado_id As String
            Get
                Return Procesador
            End Get
        End Property
        Public ReadOnly Property Language As String
            Get
                Return Idioma
            End Get
        End Property
        Public ReadOnly Property CurrentLanguage As String
            Get
                Return Idioma
            End Get
        End Property
        Public ReadOnly Property NombreIdiomaDefecto As String
            Get
                Return Idioma
            End Get
        End Property
        Public ReadOnly Property c_Idioma As String
            Get
                Return Idioma
            End Get
        End Property
        Public ReadOnly Property GnModulo_Idioma As String
            Get
                Return Idioma
            End Get
        End Property
        ' Los nombres con que los lee frmFechas: el idioma, el traductor, el disco y el procesador del coloreado.
        Public ReadOnly Property Idioma_Sistema As String
            Get
                Return Idioma
            End Get
        End Property
        Public Property Idiomas As Utilidades.Idiomas
            Get
                Return Traductor
            End Get
            Set(value As Utilidades.Idiomas)
                Traductor = value
            End Set
        End Property
        Public ReadOnly Property ConsultaBD As String
            Get
                Return Disco
            End Get
        End Property
        Public ReadOnly Property bd_Config As String
            Get
                Return Procesador
            End Get
        End Property
        ' Colores que frmFechas guarda para las demás pantallas.
        Public colorletrafirma, colornormalbotones As Color
        Public Property Translator As Utilidades.Idiomas
            Get
                Return Traductor
            End Get
            Set(value As Utilidades.Idiomas)
                Traductor = value
            End Set
        End Property
        Public Property Traducir As Utilidades.Idiomas
            Get
                Return Traductor
            End Get
            Set(value As Utilidades.Idiomas)
                Traductor = value
            End Set
        End Property
        Public Property Traduce_Idiomas As Utilidades.Idiomas
            Get
                Return Traductor
            End Get
            Set(value As Utilidades.Idiomas)
                Traductor = value
            End Set
        End Property
        Public ReadOnly Property objIdioma As Utilidades.Idiomas
            Get
                Return Traductor
            End Get
        End Property
        Public ReadOnly Property Decimals As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property DecimalPlaces As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property NumDecimales As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property AmountDecimals As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property _Decimales As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property gNumDecimales As Integer
            Get
                Return Decimales
            End Get
        End Property
        Public ReadOnly Property CantidadDecimalesTotales As Integer
            Get
                Return Decimales
            End Get
        End Property

        ''' <summary>Cierra las conexiones auxiliares abiertas (la de informes).</summary>
        Public Sub cerrarConexiones()
            If connectJoyas IsNot Nothing Then connectJoyas.Close()
        End Sub

        ''' <summary>Las rejillas del contenedor no dejan reordenar ni cambiar el ancho de sus columnas.</summary>
        Public Sub BloquearColumnas(contenedor As Control)
            For Each c As Control In contenedor.Controls
                If TypeOf c Is DataGridView Then
                    CType(c, DataGridView).AllowUserToOrderColumns = False
                    CType(c, DataGridView).AllowUserToResizeColumns = False
                End If
                BloquearColumnas(c)
            Next
        End Sub

        ''' <summary>Las impresoras y dispositivos del puesto no se guardan en esta parte: no hay nada que cargar.</summary>
        Public Sub InitializeDevices()
        End Sub

        ''' <summary>Un recuadro de panel táctil: el valor que devuelve al pulsarlo, sus textos, imagen y colores.</summary>
        Public Function Nuevo_Botones(valor As Object, textoLabel As String, imagen As String, colorLetra As Color, colorMarco As Color,
                                      colorBoton As Color, textoBoton As String, mostrarImagen As Boolean) As ObjetoPanel
            Dim o As New ObjetoPanel With {.Valor = valor, .TextoLabel = textoLabel, .ColorLetraBoton = colorLetra, .ColorLetraLabel = colorLetra,
                                           .ColorMarcoBoton = colorMarco, .ColorBoton = colorBoton, .TextoBoton = textoBoton, .MostrarImagen = mostrarImagen}
            If imagen <> "" AndAlso IO.File.Exists(imagen) Then o.ImagenPictureBox = Image.FromFile(imagen)
            Return o
        End Function

        Public Function crearPanelObjetoColor(valor As Object, textoLabel As String, imagen As String, colorLetra As Color, colorMarco As Color,
                                              colorBoton As Color, textoBoton As String, mostrarImagen As Boolean) As ObjetoPanel
            Return Nuevo_Botones(valor, textoLabel, imagen, colorLetra, colorMarco, colorBoton, textoBoton, mostrarImagen)
        End Function

        ''' <summary>Un empleado elegido en el panel: Code y Valor son su código.</summary>
        Public Class Employee
            Public Code, NumEmpleado, Nombre, Apellidos As String
            Public Sub New(codigo As String, numEmpleado As String, nombre As String, apellido1 As String, apellido2 As String, usuario As String, pin As String, tipo As Integer)
                Me.Code = codigo
                Me.NumEmpleado = numEmpleado
                Me.Nombre = nombre
                Me.Apellidos = Trim(apellido1 & " " & apellido2)
            End Sub
            Public ReadOnly Property Valor As String
                Get
                    Return Code
                End Get
            End Property
        End Class

        ''' <summary>Una forma de pago de FORMAS_PAGO: Valor es su id y Nombre su nombre.</summary>
        Public Class PaymentMethod
            Public id, forma, tipo, activo, consulta As String
            Public pasarela As Boolean
            Public Sub New(id As String, forma As String, tipo As String, activo As String, consulta As String, pasarela As Boolean)
                Me.id = id : Me.forma = forma : Me.tipo = tipo : Me.activo = activo : Me.consulta = consulta : Me.pasarela = pasarela
            End Sub
            Public ReadOnly Property Nombre As String
                Get
                    Return forma
                End Get
            End Property
            Public ReadOnly Property Valor As String
                Get
                    Return id
                End Get
            End Property
        End Class
    End Module

    ''' <summary>La pantalla única que queda al cerrarse: ninguna, para que la siguiente se cree de nuevo.</summary>
    Public NotInheritable Class ClientesConDeudaFormHolder
        Public Shared ReadOnly Form As ClientesConDeuda.frmClientesConDeuda = Nothing
    End Class

    ''' <summary>El valor del recuadro "ninguno" de un panel: ninguno.</summary>
    Public NotInheritable Class ObjectHolder
        Public Shared ReadOnly Value As Object = Nothing
    End Class

    Public NotInheritable Class EventArgsHolder
        Public Shared ReadOnly Args As EventArgs = EventArgs.Empty
    End Class

End Namespace
