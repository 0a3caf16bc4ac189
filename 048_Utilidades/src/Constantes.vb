''' <summary>Constantes que comparten las partes.</summary>
Partial Public NotInheritable Class Constantes

    ' Nombres cortos de los programas (el nombre de su base de datos).
    Public Const COMARE_TPV As String = "COMARE_TPV"
    Public Const RENTAC As String = "RENTAC"
    Public Const AEMRENT As String = "AEMRENT"
    Public Const AEMRENTPRO As String = "AEMRENTPRO"
    Public Const EXTER As String = "EXTER"
    Public Const ACAEX As String = "ACAEX"
    Public Const ACAEXPRO As String = "ACAEXPRO"
    Public Const CRIM As String = "CRIM"
    Public Const CRIMPRO As String = "CRIMPRO"
    Public Const FIANZAS As String = "FIANZAS"
    Public Const ALQASVA As String = "ALQASVA"
    Public Const ALQASVAPRO As String = "ALQASVAPRO"
    Public Const TALLERIX As String = "TALLERIX"
    Public Const COMARE As String = "COMARE"
    Public Const COMARELIG As String = "COMARELIG"
    Public Const MIBETIA As String = "MIBETIA"
    Public Const JALRABEX As String = "JALRABEX"
    Public Const PROCON As String = "PROCON"
    Public Const CDP As String = "CDP"
    Public Const CDPLIGHT As String = "CDPLIGHT"
    Public Const GMP As String = "GMP"
    Public Const GMPLIGHT As String = "GMPLIGHT"
    Public Const DIS As String = "DIS"
    Public Const GALREBEX As String = "GALREBEX"
    Public Const GESFIT As String = "GESFIT"
    Public Const GMC As String = "GMC"
    Public Const ACEROS As String = "ACEROS"
    Public Const DISLIGHT As String = "DISLIGHT"
    Public Const METZ As String = "METZ"
    Public Const PROSPER As String = "PROSPER"

    Public NotInheritable Class Comunes
        ''' <summary>Separa el ensamblado del formulario en el nombre con el que se registra un formulario.</summary>
        Public Const PATH_SEPARATOR As String = "\"
        Public Const BD_PROCESOS As String = "PROCESOS"
    End Class

    Public NotInheritable Class Avisos
        ' Los mismos valores que las constantes de frmAviso de Avisos.
        Public Const aviso_anual As String = "AvisoAnual"
        Public Const aviso_cadMto As String = "CadMantenimiento"
        Public Const aviso_actualizacion_indebida As String = "ActualizacionIndebida"
        ''' <summary>La fecha de ejemplo del texto de frmAviso, que se sustituye por la fecha de caducidad.</summary>
        Public Const FECHA_CADUCIDAD_PLACEHOLDER As String = "01/10/2004"
    End Class

    Public NotInheritable Class ConexionBD
        ''' <summary>La base de datos del programa.</summary>
        Public Shared ReadOnly Property RUTA_CONFIGURACION_CONEXION As String
            Get
                Return Utilidades.ProveedorAccess & Application.StartupPath & "\BaseDatos.accdb"
            End Get
        End Property
    End Class

    Public NotInheritable Class Aplicaciones
        Public Const NOMBRE_CORTO_GMP As String = GMP
    End Class

    Public NotInheritable Class Algoritmos
        ' La dirección de compra de la tienda que da frmAvisoLimite de Avisos.
        Public Const URL_TIENDA_GMP As String = "https://www.tienda.example/comprar"
        Public Const URL_TIENDA_MIDAS As String = "https://www.tienda.example/comprar"
    End Class
End Class

Public NotInheritable Class Comunes
    Public Const COD_IDIOMA_DEFECTO As String = "Castellano"
End Class

Public NotInheritable Class Globales
    ''' <summary>Cadena de conexión de la base de datos del programa.</summary>
    Public Shared ReadOnly Property ConnectionString As String
        Get
            Return Constantes.ConexionBD.RUTA_CONFIGURACION_CONEXION
        End Get
    End Property
End Class

Public NotInheritable Class Utilidades
    ''' <summary>Principio de la cadena de conexión de una base de datos Access (sigue la ruta del archivo).</summary>
    Public Const ProveedorAccess As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
End Class

''' <summary>Proveedor y nombre de la base de datos del programa, en la carpeta del programa.</summary>
Public NotInheritable Class ConexionConfig
    Public Const Proveedor As String = "Microsoft.ACE.OLEDB.12.0"
    Public Const NombreBBDD As String = "BaseDatos.accdb"
End Class

''' <summary>La comilla simple y su forma doblada, para guardar un texto dentro de un literal SQL.</summary>
Public NotInheritable Class Caracteres
    Public Const sigIndividual As String = "'"
    Public Const sigDoble As String = "''"
End Class
