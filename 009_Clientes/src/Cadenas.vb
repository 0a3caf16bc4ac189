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
''' Los literales que la parte pide por número (ObtenerLit: sus valores no están en este repositorio), las dos
''' mitades de la cadena de conexión de la base de informes (Informes.accdb junto al programa) y los perfiles
''' de la ficha, que son los nombres de base de datos (en mayúsculas) con los que se compara el de la conexión.
''' </summary>
Friend Module Cadenas
    Friend Function ObtenerLit(numero As Integer) As String
        Return String.Empty
    End Function
    Friend Function ObtenerConexionB() As String
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
    End Function
    Friend Function ObtenerConexionE() As String
        Return "\Informes.accdb"
    End Function

    Friend ReadOnly c006Admin As String = "ADMIN"
    Friend ReadOnly c008Lector As String = "LECTOR"
    Friend ReadOnly c009LecturaDiseño As String = "LECTURADISEÑO"
    Friend ReadOnly c010Disenyo As String = "DISENYO"
    Friend ReadOnly c011DiseñoOPTICO As String = "DISEÑOOPTICO"
    Friend ReadOnly c012Laboratorio As String = "LABORATORIO"
    Friend ReadOnly c022AlmacenRecepcion As String = "ALMACENRECEPCION"
    Friend ReadOnly c024OficinaDeposito As String = "OFICINADEPOSITO"
    Friend ReadOnly c025LecturaHistorial As String = "LECTURAHISTORIAL"
    Friend ReadOnly c034LecturaOptico As String = "LECTURAOPTICO"
    Friend ReadOnly c035Recepcion As String = "RECEPCION"
    Friend ReadOnly c037AlmacenDiseno As String = "ALMACENDISENO"
    Friend ReadOnly c038AlmacenOPTICO As String = "ALMACENOPTICO"
    Friend ReadOnly c039LabLaserLT1 As String = "LABLASERLT1"
    Friend ReadOnly c043LabCorte As String = "LABCORTE"
    ' La altura de la barra de título, entre el borde de la ficha y su área de cliente.
    Friend ReadOnly TAMAÑO_TOP As Integer = SystemInformation.CaptionHeight
End Module

Namespace My.Resources
    ''' <summary>
    ''' Los textos del .resx de la parte (que no está en este repositorio) que lee: el separador del nombre del
    ''' colorear, el idioma del diseño, las dos mitades de la cadena de la base de informes y lo que se busca
    ''' en el nombre y en la cadena de la conexión (en minúsculas).
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly _PERMISOS As String = "."
        Friend ReadOnly _CASTELLANO As String = "castellano"
        Friend ReadOnly _PROVEEDOR As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source="
        Friend ReadOnly _BASE As String = "\Informes.accdb"
        Friend ReadOnly punto As String = "."
        Friend ReadOnly _ESBDde_informes As String = "informes"
        Friend ReadOnly _DATABASE As String = "database"
    End Module
End Namespace

Namespace My
    ''' <summary>Los ajustes de la parte (su archivo no está en este repositorio): el idioma del diseño y la base de informes.</summary>
    Friend NotInheritable Class MySettings
        Friend Shared ReadOnly [Default] As New MySettings
        Friend ReadOnly cfgIdiomaDefecto As String = "castellano"
        Friend ReadOnly InformesConnectionString As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=|DataDirectory|\Informes.accdb"
    End Class
End Namespace
