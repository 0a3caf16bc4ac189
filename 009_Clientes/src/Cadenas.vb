Namespace Global.App.Reports

    ''' <summary>Los textos que la parte pide por número. Sus valores no están en este repositorio.</summary>
    Friend NotInheritable Class StringTable
        Friend Shared Function GetString(numero As Integer) As String
            Return String.Empty
        End Function
        Friend Shared Function Lookup(numero As Integer) As String
            Return String.Empty
        End Function
    End Class

    ''' <summary>Los números que la parte pide por número. Sus valores no están en este repositorio.</summary>
    Friend NotInheritable Class IntConstants
        Friend Shared Function GetInt32(numero As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetValue(numero As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function Lookup(numero As Integer) As Integer
            Return 0
        End Function
        Friend Shared Function GetInt64(numero As Integer) As Long
            Return 0
        End Function
        Friend Shared Function GetSingle(numero As Integer) As Single
            Return 0
        End Function
    End Class

End Namespace

''' <summary>
''' Los literales, las mitades de la cadena de conexión de informes y los códigos de perfil que la parte
''' nombra sin definirlos. Sus valores no están en este repositorio.
''' </summary>
Friend Module Cadenas
    Friend Function ObtenerLit(numero As Integer) As String
        Return String.Empty
    End Function
    Friend Function ObtenerConexionB() As String
        Return String.Empty
    End Function
    Friend Function ObtenerConexionE() As String
        Return String.Empty
    End Function

    Friend ReadOnly c006Admin As String = ""
    Friend ReadOnly c008Lector As String = ""
    Friend ReadOnly c009LecturaDiseño As String = ""
    Friend ReadOnly c010Disenyo As String = ""
    Friend ReadOnly c011DiseñoOPTICO As String = ""
    Friend ReadOnly c012Laboratorio As String = ""
    Friend ReadOnly c022AlmacenRecepcion As String = ""
    Friend ReadOnly c024OficinaDeposito As String = ""
    Friend ReadOnly c025LecturaHistorial As String = ""
    Friend ReadOnly c034LecturaOptico As String = ""
    Friend ReadOnly c035Recepcion As String = ""
    Friend ReadOnly c037AlmacenDiseno As String = ""
    Friend ReadOnly c038AlmacenOPTICO As String = ""
    Friend ReadOnly c039LabLaserLT1 As String = ""
    Friend ReadOnly c043LabCorte As String = ""
    Friend ReadOnly TAMAÑO_TOP As Integer
End Module

Namespace My.Resources
    ''' <summary>Los textos del .resx de la parte, que no está en este repositorio.</summary>
    Friend Module Resources
        Friend ReadOnly _PERMISOS As String = ""
        Friend ReadOnly _CASTELLANO As String = ""
        Friend ReadOnly _PROVEEDOR As String = ""
        Friend ReadOnly _BASE As String = ""
        Friend ReadOnly punto As String = ""
        Friend ReadOnly _ESBDde_informes As String = ""
        Friend ReadOnly _DATABASE As String = ""
    End Module
End Namespace

Namespace My
    ''' <summary>Los ajustes de la parte, cuyo archivo no está en este repositorio.</summary>
    Friend NotInheritable Class MySettings
        Friend Shared ReadOnly [Default] As New MySettings
        Friend ReadOnly cfgIdiomaDefecto As String = ""
        Friend ReadOnly InformesConnectionString As String = ""
    End Class
End Namespace
