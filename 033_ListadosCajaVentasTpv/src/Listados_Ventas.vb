' Holds the parameters for sales and cash listings and, when constructed, loads the store settings
' that those listings use. The constructor stores the caller's connections and filters, then reads
' company details and flags from the store tables. It calls ObtenerDisco_Procesador to identify
' this machine and uses that key to look up its ticket and listing printers. It then inspects the
' main connection string to choose a separator mode. When a particular file sits beside the
' executable, it also opens a local Jet database for reports.
Imports Utilidades
Imports System.IO
Imports System.Data.OleDb
Imports System.Threading
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Partial Public Class Listados_Ventas
    Public Emp_Nombre As String = ""
    Public Emp_Dir As String = ""
    Public Emp_Cif As String = ""
    Public espacio As String = ""
    Public conexionInformes As OleDbConnection
    Public bd As ConexionBD
    Public bdInformes As ConexionBD
    Public tipo_Programa As String
    Public migracion As Boolean
    Public conexion As OleDb.OleDbConnection
    Public posicionEspera As Point
    Public tamañoEspera As Size
    Public colorEspera As Colorear
    Public tamEspera As Redimensionar
    Public idiomaTrad As String
    '----Parámetros para las queries
    Public Desde As DateTime
    Public Hasta As DateTime
    Public List_Completo As Boolean
    Public tiendaSel As String
    Public tipoventa As String
    Public codCliente As Long
    Public codEmpleado As Long
    Public nombreEmpleado As String
    Public totalizado As Boolean
    Public codProveedor As Long
    '----Parámetros para las queries
    Public impTicket As String = ""
    Public impListados As String = ""
    Public mCargarDatos As Listados_Ventas
    Public mThreadCarga As Thread
    ''' <summary>
    ''' Starts as "VENTA.FECHA", and the PostgreSQL branch of the constructor sets it to the same
    ''' text.
    ''' </summary>
    Dim _dateFormat As String = "VENTA.FECHA"
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Dim _useAlternateSeparator As Boolean = False
    Dim SalesDatabase As ConexionBD
    Dim _legacyConnection As OleDb.OleDbConnection
    ''' <summary>
    ''' Becomes True only when the constructor itself opens _legacyConnection, so it stays False
    ''' when the file check fails.
    ''' </summary>
    Public Property continuar As Boolean = False

    ''' <summary>
    ''' Every optional filter is stored exactly as passed: codes default to -1, text to "" and flags
    ''' to False.
    ''' </summary>
    Public Sub New(ByVal _conexion As OleDbConnection, _conexionInformes As OleDbConnection, _idiomaTrad As String, _tipo_programa As String, _migracion As Boolean, _Desde As DateTime, _Hasta As DateTime, Optional ByVal _List_Completo As Boolean = False, Optional ByVal _tiendaSel As String = "", Optional ByVal _tipoventa As String = "", Optional ByVal _codCliente As Long = -1, Optional ByVal _codEmpleado As Long = -1, Optional ByVal _nombreEmpleado As String = "", Optional ByVal _totalizado As Boolean = False, Optional ByVal _codProveedor As Long = -1)
        bd = New ConexionBD(_conexion)
        bdInformes = New ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        'Parámetros para las queries
        Desde = _Desde
        Hasta = _Hasta
        List_Completo = _List_Completo
        tiendaSel = _tiendaSel
        tipoventa = _tipoventa
        codCliente = _codCliente
        codEmpleado = _codEmpleado
        nombreEmpleado = _nombreEmpleado
        totalizado = _totalizado
        codProveedor = _codProveedor
        idiomaTrad = _idiomaTrad
        ' Only the first row of tiendas is read. A null name, address or tax id becomes "", and a
        ' null IMPUESTOINCLUIDO keeps the default True.
        Dim readerCoop As DataTableReader = bd.ConsultaBD_DataTableReader("select EMP_NOMBRE,EMP_DIR,EMP_CIF,IMPUESTOINCLUIDO from tiendas")
        If readerCoop.Read Then
            Emp_Nombre = IIf(IsDBNull(readerCoop("EMP_NOMBRE")), "", readerCoop("EMP_NOMBRE"))
            Emp_Dir = IIf(IsDBNull(readerCoop("EMP_DIR")), "", readerCoop("EMP_DIR"))
            Emp_Cif = IIf(IsDBNull(readerCoop("EMP_CIF")), "", readerCoop("EMP_CIF"))
            impuestoincluido = IIf(IsDBNull(readerCoop("IMPUESTOINCLUIDO")), True, readerCoop("IMPUESTOINCLUIDO"))
        End If
        ' Joins the tax id and address with three spaces, so "A" and "B" give "A   B". When no
        ' tiendas row exists, the result is just the three spaces.
        espacio = Emp_Cif + "   " + Emp_Dir

        'Obtenemos la impresora por defecto y por listados para la tienda seleccionada
        Dim disco As String = ""
        Dim procesador As String = ""
        ObtenerDisco_Procesador(disco, procesador)

        ' The lookup key is the machine name directly followed by the processor text, with single
        ' quotes doubled so they stay inside the SQL literal. Only rows whose tienda is empty are
        ' matched.
        Dim Consulta = "select ImpTicket from empresas_ps where Disco = '" + disco.Replace("'", "''") + procesador.Replace("'", "''") + "' and tienda=''"
        readerCoop = bd.ConsultaBD_DataTableReader(Consulta)
        If readerCoop.Read Then
            ' When no row matches, impTicket keeps its initial "".
            impTicket = readerCoop("ImpTicket")
        End If
        readerCoop.Close()
        ' Reuses the same machine filter and swaps the selected column so the listing printer is
        ' read the same way.
        Consulta = Consulta.Replace("ImpTicket", "ImpListado")
        readerCoop = bd.ConsultaBD_DataTableReader(Consulta)
        If readerCoop.Read Then
            impListados = readerCoop("ImpListado")
        End If
        readerCoop.Close()

        consulta = "select EMP_NOMBRE,Facturastickets from tiendas"
        readerCoop = bd.ConsultaBD_DataTableReader(consulta)
        If readerCoop.Read Then
            If Not IsDBNull(readerCoop("EMP_NOMBRE")) Then
                ' The comparison is case-insensitive because of LCase. Any other name, or a null
                ' one, leaves FacturasPeruChile False.
                If LCase(readerCoop("EMP_NOMBRE")) = "express" Or LCase(readerCoop("EMP_NOMBRE")) = "bratalix" Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        readerCoop.Close()

        consulta = "select SerieTicket FROM tiendas"
        readerCoop = bd.ConsultaBD_DataTableReader(consulta)
        If readerCoop.Read Then
            ' Only a null SerieTicket forces impuestoincluido to True. Otherwise the value read
            ' earlier from IMPUESTOINCLUIDO stands.
            If IsDBNull(readerCoop("SerieTicket")) Then
                impuestoincluido = True
            End If
        End If
        readerCoop = bd.ConsultaBD_DataTableReader("SELECT TIPOTICKET FROM TIPOVENTA")
        ' Any row at all in TIPOVENTA switches on Doblenumeracion, whatever its TIPOTICKET value.
        If readerCoop.Read Then
            Doblenumeracion = True
        End If
        readerCoop.Close()


        ' The match is on lowercased substrings, so any connection string containing "postgre" or
        ' "pg" anywhere turns on the alternate separator.
        If LCase(bd._conexion.ConnectionString).Contains("postgre") Or LCase(bd._conexion.ConnectionString).Contains("pg") Then
            _useAlternateSeparator = True
            _dateFormat = "VENTA.FECHA"
        End If
        Dim sbr As String = Application.StartupPath + "\imageviewer.dll"
        ' The report database BDInformes.mdb in the startup folder is opened only when this file
        ' is present. SalesDatabase is then built over that open connection.
        If System.IO.File.Exists(sbr) Then
            Dim connectionStringInf = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\BDInformes.mdb"
            _legacyConnection = New OleDb.OleDbConnection(connectionStringInf)

            If _legacyConnection.State = ConnectionState.Closed Then
                _legacyConnection.Open()
                continuar = True
            End If
            SalesDatabase = New ConexionBD(_legacyConnection)
        End If
    End Sub
    ''' <summary>
    ''' Both outputs are cleared first, so callers receive empty strings when Datos_equipo has no
    ''' rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        disco = ""
        procesador = ""
        Dim Conexionstring As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\Datos.mdb"
        ' When the main connection string mentions "datosgdi", tipo_Programa is used as the folder
        ' that holds Datos.mdb instead of the startup folder.
        If LCase(conexion.ConnectionString).Contains("datosgdi") Then
            Conexionstring = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + tipo_Programa + "\Datos.mdb"
        End If
        Dim conDatos As OleDb.OleDbConnection = New OleDb.OleDbConnection(Conexionstring)
        conDatos.Open()
        Try
            Dim bdDatos As ConexionBD = New ConexionBD(conDatos)
            Dim reader As DataTableReader = bdDatos.ConsultaBD_DataTableReader("select * from Datos_equipo")
            If reader.Read Then
                disco = reader("Nombre_equipo")
                procesador = reader("procesador")
            End If
        Finally
            ' Runs even if the query throws, and the two values have already been copied into the
            ' ByRef strings before the connection closes.
            conDatos.Close()
        End Try
    End Sub
End Class
