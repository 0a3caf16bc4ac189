' Builds sales reports, starting with the sales-by-service listing, and shows each one in a report
' viewer or in a "no data" window. The constructor loads company data, the receipt and listing
' printers tied to this machine's stored key, and several configuration flags from the main
' connection. CrearListadoVentasxServicios creates a second instance with the same connections,
' copies the filters into it and runs its loader on a worker thread. The UI thread polls that
' thread with DoEvents until it ends, then calls MostrarReport, which checks the report connection
' for data before opening the viewer.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Utilidades
Partial Public Class Listados_Ventas
    Dim Emp_Nombre As String = ""
    Dim Emp_Dir As String = ""
    Dim Emp_Cif As String = ""
    ''' <summary>
    ''' Holds the CIF and the address joined by " - ", for example "B123 - Main St"; it is built
    ''' even when the company row is missing.
    ''' </summary>
    Public espacio As String = ""
    Dim conexionInformes As OleDb.OleDbConnection
    Dim bd As ConexionBD
    Dim bdInformes As ConexionBD
    Dim tipo_Programa As String
    Dim migracion As Boolean
    Dim conexion As OleDb.OleDbConnection
    Dim posicionEspera As Point
    Dim tamañoEspera As Size
    Dim colorEspera As Colorear
    Dim tamEspera As Redimensionar
    Dim idiomaTrad As String
    Dim Desde As Date
    Dim Hasta As Date
    Dim List_Completo As Boolean
    Dim tiendaSel As String
    Dim tipoventa As String
    Dim codCliente As Long
    Dim codEmpleado As Long
    Dim nombreEmpleado As String
    Dim totalizado As Boolean
    Dim codProveedor As Long
    ''' <summary>
    ''' Printer name from certificado_Microcaja, passed to MostrarReport for the non-Excel services
    ''' report.
    ''' </summary>
    Dim impTicket As String = ""
    Dim impListados As String = ""
    Dim mCargarDatos As Listados_Ventas
    Dim mThreadCarga As System.Threading.Thread
    ''' <summary>
    ''' Changes to month-first when the connection string matches the Azure cases checked in the
    ''' constructor.
    ''' </summary>
    Dim formatoFecha As String = "dd/MM/yyyy"
    Dim bdAzure As Boolean = False
    Public FacturasPeruChile As Boolean = False
    Public Doblenumeracion As Boolean = False
    Public impuestoincluido As Boolean = True
    Dim fechaMigracion As Date
    Dim HaMigrado As Boolean = False
    Dim codProducto As Long
    Dim codServicio As Long

    Sub New(ByVal _conexion As OleDb.OleDbConnection, ByVal _conexionInformes As OleDb.OleDbConnection, ByVal _posicionEspera As Point, ByVal _tamañoEspera As Size, ByVal _colorEspera As Colorear, ByVal _tamEspera As Redimensionar, ByVal _idiomaTrad As String, ByVal _tipo_programa As String, ByVal _migracion As Boolean)
        bd = New ConexionBD(_conexion)
        bdInformes = New ConexionBD(_conexionInformes)
        conexionInformes = _conexionInformes
        tipo_Programa = _tipo_programa
        migracion = _migracion
        conexion = _conexion
        posicionEspera = _posicionEspera
        tamañoEspera = _tamañoEspera
        colorEspera = _colorEspera
        tamEspera = _tamEspera
        idiomaTrad = _idiomaTrad

        ' para asignar los datos de la empresa
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader("Select * from empresa")
        If dr.Read Then
            Emp_Nombre = IIf(IsDBNull(dr("Emp_Nombre")), "", dr("Emp_Nombre"))
            Emp_Dir = IIf(IsDBNull(dr("Emp_Dir")), "", dr("Emp_Dir"))
            Emp_Cif = IIf(IsDBNull(dr("Emp_CIF")), "", dr("Emp_CIF"))
            ' Starts from Emp_ImpInc, or True when that field is null; Configuracion_Caja below
            ' can only force it to True.
            impuestoincluido = IIf(IsDBNull(dr("Emp_ImpInc")), True, dr("Emp_ImpInc"))
        End If
        espacio = Emp_Cif + " - " + Emp_Dir

        Dim disco As String = ""
        Dim procesador As String = ""
        ObtenerDisco_Procesador(disco, procesador)

        ' The key is the disk value followed by the processor value from cdp_items, and single
        ' quotes are doubled to keep the SQL literal intact.
        Dim consultatic As String = "select * from certificado_Microcaja where Disco='" + (disco + procesador).Replace("'", "''") + "'"
        dr = bd.ConsultaBD_DataTableReader(consultatic)

        'Para los tickets
        If dr.Read Then
            impTicket = dr("ImpFacturas")
        End If
        dr.Close()


        'Para las cabeceras.
        consultatic = consultatic.Replace("certificado_Microcaja", "Validacion_cruzada")
        ' Reuses the same Disco filter against Validacion_cruzada by swapping only the table name,
        ' so impListados is found with the same machine key as impTicket.
        dr = bd.ConsultaBD_DataTableReader(consultatic)
        If dr.Read Then
            impListados = dr("ImpFacturas")
        End If
        dr.Close()

        consultatic = "Select * from Configuracion_Global"
        dr = bd.ConsultaBD_DataTableReader(consultatic)
        If dr.Read Then
            If Not IsDBNull(dr("CGl_PeruChile")) Then
                ' Only "s" or "1", in either case, turns the flag on; any other value leaves it
                ' False.
                If LCase(dr("CGl_PeruChile")) = "s" Or LCase(dr("CGl_PeruChile")) = "1" Then
                    FacturasPeruChile = True
                End If
            End If
        End If
        dr.Close()

        'el cod de impuesto incluido.
        consultatic = "Select * from Configuracion_Caja"
        dr = bd.ConsultaBD_DataTableReader(consultatic)
        If dr.Read Then
            ' A null Cnf_Caj_IncImp forces tax-included to True, and a non-null value keeps what
            ' the empresa row gave.
            If IsDBNull(dr("Cnf_Caj_IncImp")) Then
                impuestoincluido = True
            End If
        End If

        'el caso W2
        dr = bd.ConsultaBD_DataTableReader("select * from serie where Ser_Codigo ='W2'")
        ' Any series row with code W2 turns on double numbering.
        If dr.Read Then
            Doblenumeracion = True
        End If
        dr.Close()

        If LCase(bd._conexion.ConnectionString).Contains("azure") = True Or LCase(bd._conexion.ConnectionString).Contains("data source=203.0.113.10") = True Then
            bdAzure = True
            formatoFecha = "MM/dd/yyyy"
        End If
        If tipo_Programa = Inicio.CiaMicrocaja Then
            If Not LCase(bd._conexion.ConnectionString).Contains("servidorcentral.example") = True Then
                dr = bd.ConsultaBD_DataTableReader("select * from configuracion_caja_2")
                If dr.Read Then
                    If Not IsDBNull(dr("Cnf_Caj_Fecha_migracion")) Then
                        If dr("Cnf_Caj_Fecha_migracion").ToString.Length > 0 Then
                            ' The stored text must be in the exact yyyy/MM/dd form, and the
                            ' invariant culture keeps parsing independent of the machine's
                            ' regional settings.
                            fechaMigracion = Date.ParseExact(dr("Cnf_Caj_Fecha_migracion"), "yyyy/MM/dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                            HaMigrado = True
                        End If
                    End If
                End If
                dr.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns both values through ByRef and leaves them empty when cdp_items has no row.
    ''' </summary>
    Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)
        ' Para la tpv.
        disco = ""
        procesador = ""

        Dim bda As String = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" + Application.StartupPath + "\cdp_items.mdb"
        ' For a connection string containing "tpv", tipo_Programa is used as the folder holding
        ' cdp_items.mdb instead of the startup folder.
        If LCase(conexion.ConnectionString).Contains("tpv") = True Then
            bda = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" + tipo_Programa + "\cdp_items.mdb"
        End If
        Dim conexionAux As New OleDb.OleDbConnection(bda)
        ' Open runs before Try, so the Finally only closes a connection that actually opened.
        conexionAux.Open()
        Try
            Dim bdAux As New ConexionBD(conexionAux)
            Dim dr As DataTableReader = bdAux.ConsultaBD_DataTableReader("Select * from cdp_items")
            If dr.Read Then
                disco = dr("inic")
                procesador = dr("result")
            End If
        Finally
            conexionAux.Close()
        End Try

    End Sub
    ''' <summary>
    ''' When impresora is empty, the viewer's printer setting is left as it was.
    ''' </summary>
    Sub MostrarReport(ByVal rpt As String, Optional impresora As String = "")
        'Esta sub se usa para preparar el tamaño del formulario de salida
        Dim fEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad)
        Dim resultEspera As DialogResult
        ' Shown modally, so the data check below runs only after this wait form closes.
        resultEspera = fEspera.ShowDialog()

        ' The decision depends on the report connection's data, not on the main connection's data.
        If HayDatos(bdInformes) = True Then
            Dim f As New frmGrafico(conexionInformes)
            f.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt
            If impresora.Length > 0 Then
                f.ReportViewer1.PrinterSettings.PrinterName = impresora
            End If
            f.Show()
        Else
            Dim noHayDatos As New frmNoHayDatos
            ' Centres the window over the wait-form area. For example, X=100, width 800 and a form
            ' width of 300 give Left = 100 + (400 - 150) = 350.
            noHayDatos.Top = posicionEspera.Y + (tamañoEspera.Height / 2 - noHayDatos.Height / 2)
            noHayDatos.Left = posicionEspera.X + (tamañoEspera.Width / 2 - noHayDatos.Width / 2)
            noHayDatos.BackColor = colorEspera.ObtenercolorHijo
            noHayDatos.Show()
        End If
    End Sub

    Sub CrearListadoVentasxServicios(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, ByVal tiendaSel As String, ByVal formato_tipo As String)
        ' A fresh instance reruns all the constructor queries, and its fields hold the filters for
        ' the worker thread, so this instance's own filter fields stay untouched.
        mCargarDatos = New Listados_Ventas(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        'Hilo utilizado para mostrar el formulario en espera
        mThreadCarga = New System.Threading.Thread(AddressOf mCargarDatos.CrearListadoVentasxServicios)
        mThreadCarga.Start()

        'Abrimos el formulario en espera para bloquear tareas hasta que se cargue el listado
        Dim ListEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        ListEspera.Show()
        Dim activo As Boolean = True
        'El DoWhile y el Application.DoEvents sirven para que el formulario no se bloquee y el hilo funcione en paralelo.
        Do While activo = True
            activo = mThreadCarga.IsAlive
            Application.DoEvents()
            If activo = False Then
                ListEspera.Cerrar()
            End If
        Loop
        ' Only the exact lowercase "excel" chooses the Excel output, with no printer; any other
        ' value gives the services report on the receipt printer.
        If formato_tipo = "excel" Then

            MostrarReport("INFORME_EXCEL", "")

        Else

            MostrarReport("Listados_Ventas.rpt_VentasxServicios.rdlc", impTicket)

        End If
    End Sub



End Class
