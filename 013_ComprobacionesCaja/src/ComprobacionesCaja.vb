' Checks which point-of-sale tables exist in the connected database and opens the checks form with
' the list of tables found. The constructor stores the connection and settings and derives
' tipo_programa from the database name. Comprobar then runs ComprobarCaracteristicasRed, which
' probes each table through TableExists, fills listaTablas and passes that list to
' frmComprobacionesCaja. listaTablas exists only after the check has run.
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports Utilidades.Redimensionar
Imports Utilidades.ConexionBD


Public Class ComprobacionesCaja

    Dim conn As OleDbConnection
    ''' <summary>
    ''' Rebuilt from empty on each check; its order (groups, sections, the program-specific table,
    ''' counters) is the order handed to the form.
    ''' </summary>
    Dim listaTablas As List(Of String)

    Dim disco As String
    Dim proc As String
    Dim idiomaTrad As String

    Dim tamaño As Utilidades.Redimensionar
    Public tipo_programa As String

    Public Sub New(conexion As OleDbConnection, _disco As String, _proc As String, _tamaño As Utilidades.Redimensionar, _idiomaTrad As String)

        disco = _disco
        proc = _proc
        tamaño = _tamaño
        idiomaTrad = _idiomaTrad
        conn = conexion
        ' Needs conn assigned on the line above, since the name is read from the connection.
        tipo_programa = obtenerNombreBD()

    End Sub

#Region "Metodos Publicos"


    Public Function Comprobar() As Boolean
        Comprobar = True
        'Lo primero es comprobar las caracteristicas de le red
        If ComprobarCaracteristicasRed() Then
            ' Instance receives listaTablas as filled by the check just run.
            Dim form1 As frmComprobacionesCaja = frmComprobacionesCaja.Instance(conn, disco, proc, tamaño, idiomaTrad, listaTablas)
            form1.Show()
            Comprobar = True
        End If

    End Function

    Friend Function TableExists(ByVal c As Utilidades.ConexionBD, ByVal tabla As String) As Boolean
        TableExists = False
        Dim sSQL As String
        ' Single quotes in the name are doubled so the literal stays closed.
        sSQL = "SELECT count(TABLE_NAME) FROM information_schema.TABLES WHERE TABLE_TYPE = 'BASE TABLE' AND TABLE_NAME = '" & Replace(tabla, "'", "''") & "'"

        ' Some names also count as present when an alternative table exists; for example
        ' [CONTADORES] is reported present if PRODUCTOS TPV exists.
        If tabla = "[GRUPOS DE SECCIONES]" Then
            sSQL &= " OR TABLE_NAME = '[Dat Param Sist]' OR TABLE_NAME = '[Parametros de Empresa]'"
        ElseIf tabla = "[PRODUCTOS DE TPV]" Or tabla = "[CONTADORES]" Then
            sSQL &= " OR TABLE_NAME = '[PRODUCTOS TPV]'"
        Else
            sSQL &= ""
        End If

        ' The catalogue holds the names without the brackets that the callers write.
        Dim datareader As DataTableReader = c.ConsultaBD_DataTableReader(Replace(Replace(sSQL, "[", ""), "]", ""))

        If datareader.Read Then
            ' The first column is the match count, so any value above zero means found.
            If datareader(0) > 0 Then
                TableExists = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Obtiene el nombre de la base de datos a la que esta conectado
    ''' </summary>
    ''' <returns>Nombre de la base de datos</returns>
    Public Function obtenerNombreBD() As String
        obtenerNombreBD = ""

        ' Text before the first dot of the data source's file name; for example motelero.mdb gives
        ' motelero.
        obtenerNombreBD = Split(IO.Path.GetFileName(conn.DataSource), ".")(0)

        ' Connection strings naming a catalog use the connection's database name instead.
        If LCase(conn.ConnectionString).Contains("catalog") _
        Or LCase(conn.ConnectionString).Contains("initial catalog") Then
            obtenerNombreBD = conn.Database
        End If

        ' Upper-cased here; the caller lower-cases it again before matching program types, so case
        ' never affects the choice.
        Return UCase(obtenerNombreBD)
    End Function

#End Region

#Region "Metodos Privados"

    ''' <summary>
    ''' Este metodo comprueba las caracteristicas de la red.
    ''' </summary>
    Private Function ComprobarCaracteristicasRed() As Boolean
        ' Every branch sets True, so the result is True whatever tables are found.
        ComprobarCaracteristicasRed = True
        Dim c As New Utilidades.ConexionBD(conn)
        listaTablas = New List(Of String)
        'Comprobacion GRUPO DE SECCIONES
        If TableExists(c, "[GRUPOS DE SECCIONES]") Then
            ComprobarCaracteristicasRed = True
            listaTablas.Add("[GRUPOS DE SECCIONES]")
        End If
        'Comprobacion SECCIONES
        If TableExists(c, "[SECCIONES]") Then
            ComprobarCaracteristicasRed = True
            listaTablas.Add("[SECCIONES]")
        End If
        ' Only one of PRODUCTOS DE TPV or SUBSECCIONES is probed, chosen by program type; other
        ' types probe neither.
        Select Case LCase(tipo_programa)
            Case "motelero", "zenmenix7", "zenmenix7_bc", "zapateria", "zenmenix7_esc"
                If TableExists(c, "[PRODUCTOS DE TPV]") Then
                    ComprobarCaracteristicasRed = True
                    listaTablas.Add("[PRODUCTOS DE TPV]")
                End If
            Case "zenmenix7_book", "zenmenix7_azulo", "zenmenix7_zar", _
                 "evmemex", "jalnelia", "ixnorio", "peluqueria"
                If TableExists(c, "[SUBSECCIONES]") Then
                    ComprobarCaracteristicasRed = True
                    listaTablas.Add("[SUBSECCIONES]")
                End If
        End Select
        If TableExists(c, "[CONTADORES]") Then
            ComprobarCaracteristicasRed = True
            listaTablas.Add("[CONTADORES]")
        End If

    End Function

#End Region

End Class
