' Builds the daily cash report and the discount-voucher issue and consumption reports without
' freezing the interface. Each public method stores its filters on this instance and copies them
' onto a new Listados_Caja held in mCargarDatos. It then runs that copy's loading method on
' mThreadCarga. Meanwhile the calling thread shows a frmEspera and pumps window messages until the
' thread ends. Only then does it call MostrarReport with the chosen .rdlc file, so loading always
' finishes before the report opens.
Imports System.Data.OleDb
Imports Listados_Caja_Ventas.Listados
Imports Microsoft.ReportingServices.RdlExpressions.ExpressionHostObjectModel

Partial Public Class Listados_Caja

Public Sub CrearListadoCajaDiariaGeneral(ByVal desde As Date, ByVal hasta As Date, ByVal List_Completo As Boolean, _
                                         ByVal tiendaSel As String, ByVal Resumido As Boolean, ByVal terminal As Integer)

        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido

        ' A second instance does the loading and the worker thread reads its copy of the filters,
        ' so every value the worker needs must be set on it before Start.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.List_Completo = List_Completo
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.Resumido = Resumido
        ' The terminal is set only on the worker copy, as TerminalListado, and is not stored on
        ' this instance.
        mCargarDatos.TerminalListado = terminal

        ' AddressOf binds to the parameterless private overload below, the form that fits a thread
        ' start.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoCajaDiariaGeneral)

        mThreadCarga.Start()

        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim bloqueo As Boolean = True
        Dim resul As Boolean
        ' IsAlive is read before DoEvents, so the pass that sees the thread finished still pumps
        ' messages once, closes the wait form and then leaves the loop.
        Do
            resul = mThreadCarga.IsAlive
            Application.DoEvents()
            If resul = False Then
                espera.Cerrar()
            End If
            bloqueo = resul
        Loop While bloqueo = True

        ' Two flags pick one of four layouts: Resumido True in a program without services gives
        ' ListadoCajaDiariaRes.rdlc, while Resumido False with services gives
        ' ListadoCajaDiariaServicios.rdlc.
        If Resumido = True Then
            If Principal.ProgramaConServicios(tipo_Programa) = True Then
                MostrarReport("ListadoCajaDiariaResServ.rdlc", "")
            Else
                MostrarReport("ListadoCajaDiariaRes.rdlc", "")
            End If
        Else
            If Principal.ProgramaConServicios(tipo_Programa) = True Then

                MostrarReport("ListadoCajaDiariaServicios.rdlc", "")
            Else
                MostrarReport("ListadoCajaDiaria.rdlc", "")
            End If
        End If

    End Sub

    ' El trabajo de la caja diaria general, que ningún fichero de esta parte tiene: el de 033 (el único que hay), con el
    ' periodo, la tienda y el terminal de este listado.
    Private Sub CrearListadoCajaDiariaGeneral()
        ' Runs on the worker thread and passes the filters that the public method set to the Tpv
        ' report class, with both Terminal and TerminalListado.
        Dim listado As New Listados_Caja_Ventas_Tpv.Listados_Caja(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, Resumido, Terminal, "", -1, TerminalListado)
        ' If continuar is False nothing is loaded, yet the thread still ends normally and the
        ' caller goes on to show the report.
        If listado.continuar Then listado.CrearListadoCajaDiariaGeneral()
    End Sub

    Public Sub CrearListadoEmisionValesDescuento(ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String, ByVal tipoVale As Integer)

        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido
        Me.tipoVale = tipoVale


        ' Only the period, store and voucher type are copied to the worker; its other filters keep
        ' whatever the new instance starts with.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.tipoVale = tipoVale

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoEmisionValesDescuento)

        mThreadCarga.Start()

        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim bloqueo As Boolean = True
        Dim resul As Boolean
        Do
            resul = mThreadCarga.IsAlive
            Application.DoEvents()
            If resul = False Then
                espera.Cerrar()
            End If
            bloqueo = resul
        Loop While bloqueo = True

        ' This report has a single layout, with no summary or services variant.
        MostrarReport("ListadoEmisionValesDescRes.rdlc", "")

    End Sub

    Public Sub CrearListadoConsumoValesDescuento(ByVal desde As Date, ByVal hasta As Date, ByVal tiendaSel As String, ByVal tipoVale As Integer)

        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido
        Me.tipoVale = tipoVale

        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel
        mCargarDatos.tipoVale = tipoVale

        ' Same waiting pattern as the issue report, but the thread runs the consumption loading
        ' method.
        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoConsumoValesDescuento)

        mThreadCarga.Start()

        Dim espera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        espera.Show()
        Dim bloqueo As Boolean = True
        Dim resul As Boolean
        Do
            resul = mThreadCarga.IsAlive
            Application.DoEvents()
            If resul = False Then
                espera.Cerrar()
            End If
            bloqueo = resul
        Loop While bloqueo = True

        MostrarReport("ListadoConsumoValesDescRes.rdlc", "")

    End Sub

End Class
