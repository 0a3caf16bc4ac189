Namespace EnumsNET

    ''' <summary>
    ''' Constantes del mantenimiento de empleados (su archivo no está en el repositorio; salen de su uso).
    ''' Los tipos de licencia no dejan pasar a quien no tiene licencia (la lectura da 0): la licencia por tiempo
    ''' es 0, que muestra el aviso de caducada, y la del control horario, la única cuyas fechas se miran, otro.
    ''' </summary>
    Public Module ConstantesEmpleados
        ' Nombres de columna de grid_Empleados, en minúsculas porque se comparan con LCase.
        Public Const cIdEmpleado As String = "idempleado"
        Public Const cNombre As String = "nombre"
        Public Const clblTitulo_01 As String = "apellidos"
        Public Const cFrm As String = Global.Utilidades.Constantes.Comunes.PATH_SEPARATOR
        Public Const cRutaAyuda As String = "\Ayuda\"
        Public Const cHtml As String = ".html"
        ' El nombre de la base de datos (obtenerNombreBD, en mayúsculas) del programa de mantenimiento y su tema de ayuda.
        Public Const cMantenimientoExe As String = "MANTENIMIENTO"
        Public Const cAyudaMantenimiento As String = "_mantenimiento"
        Public Const cTablaEmpleado As String = "Empleados"
        Public Const cEstadoFormAltas As String = "entrada"
        Public Const CBEstadoActivo As Boolean = True
        Public Const Aumento As Integer = 10
        Public Const TituloMensaje As String = "Empleados"

        Public ReadOnly Property DIR_EMPLEADOS As String
            Get
                Return Application.StartupPath & "\bas_datos"
            End Get
        End Property

        ' Access guarda Verdadero como -1.
        Public Enum cTrueFalse
            Si = -1
            No = 0
        End Enum

        Public Enum Licencia
            Tiempo = 0
        End Enum

        Public Enum AccesoCaja
            Control_horario = 1
        End Enum
    End Module

End Namespace

Namespace AppSettingsLookup
    ''' <summary>Números ocultos de este formulario. Sus valores no están en este repositorio: todo id vale 0.</summary>
    Friend NotInheritable Class EmbeddedData
        Public Shared Function ReadInt32(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace My.Resources
    ''' <summary>Las imágenes de Resources.resx, que no está en el repositorio: marcadores en blanco.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property Empleadoperfil As Image = New Bitmap(1, 1)
        Friend ReadOnly Property fotowebF As Image = New Bitmap(1, 1)
    End Module
End Namespace
