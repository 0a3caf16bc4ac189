' Loads the bono return form's configuration from the database into form fields and controls.
' OnFormLoad opens the connection in _database, checks whether TicketBAI and VeriFactu are enabled
' and loads their data, then calls PantallaInicial. PantallaInicial runs the loaders in a fixed
' order. Every loader queries _database, so the connection must be set before any of them runs.
' Each query is filtered by the current company, AppServices.Gempresa.
Imports Utilidades
Imports App

Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosMigracion()

        ' Resetting first means that if no company row exists, the form is left with migration off
        ' and an empty store name.
        _tienda = ""
        _migracion = False

        Dim TbReCli As DataTableReader = _database.ConsultaBD_DataTableReader("Select nLiquiBO,NomberFa,cNomberLi,cNomFisi from Empresa_Facturar where nidempr = " & AppServices.Gempresa)
        If TbReCli.Read() Then
            If IsDBNull(TbReCli("NomberFa")) Then
                _migracion = False
                _tienda = ""
            Else
                ' These checks are separate Ifs, not ElseIf. An empty name only resets the fields,
                ' and a match on either company name turns migration on. The & "" turns a DBNull
                ' cNomberLi into an empty string.
                If TbReCli("NomberFa") = "" Then
                    _migracion = False
                    _tienda = ""
                End If
                If TbReCli("NomberFa") = Configuration.Empresa Then
                    _migracion = True
                    _tienda = TbReCli("cNomberLi") & ""
                End If
                If TbReCli("NomberFa") = Funciones.TxaEmpresa Then
                    _migracion = True
                    _tienda = TbReCli("cNomberLi") & ""
                End If
            End If
        End If
    End Sub

    Private Sub OnCloseClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection is built before PantallaInicial because every loader it calls reads
        ' through _database.
        _database = New ConexionBD(AppServices.CadenaConexion)
        Dim conexionNet As New FacturacionElectronicaPV.ConexionNet(_database._conexion)
        ' TicketBAI data and its pending-send count are loaded only when the feature is active;
        ' otherwise they keep their earlier values.
        AppServices.TicketBaiActivo = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoTicketbai(conexionNet)
        If AppServices.TicketBaiActivo Then
            FacturacionElectronicaPV.FuncionesComunes.CargarDatosTicketBai(conexionNet)
            AppServices.EnviosPendientesTicketBai = FacturacionElectronicaPV.FuncionesComunes.EnviosPendientesTicketBai(conexionNet)
        End If
        AppServices.VeriFactuActivo = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoVeriFactu(conexionNet)
        If AppServices.VeriFactuActivo Then FacturacionElectronicaPV.FuncionesComunes.CargarDatosVeriFactu(conexionNet)
        PantallaInicial()
    End Sub

    Public Sub CargarDatosImpresion()

        Dim TbReCAj As DataTableReader = _database.ConsultaBD_DataTableReader("Select cMantelBa,nAltCabeBn,cAltoFoBn,cRazonSeBn from ConfiguracionAjustes where nidempr=" & AppServices.Gempresa & Funciones.TxaConfAjustes)
        If TbReCAj.Read() Then
            _ticketHeader = IIf(IsDBNull(TbReCAj("cMantelBa")), "", TbReCAj("cMantelBa"))
            ' A null header height falls back to the string "640.000000".
            _pageIndex = IIf(IsDBNull(TbReCAj("nAltCabeBn")), "640.000000", TbReCAj("nAltCabeBn"))
            _customerTaxId = IIf(IsDBNull(TbReCAj("cAltoFoBn")), "", TbReCAj("cAltoFoBn"))
            _customerName = IIf(IsDBNull(TbReCAj("cRazonSeBn")), "", TbReCAj("cRazonSeBn"))
        End If
    End Sub

    Public Sub PantallaInicial()
        ' The order here is the order in which the fields are filled.
        LoadPaymentOptions()
        CargarDatosImpresion()
        CargarDatosMigracion()
        CargarDatosIniciales()
        LoadEmployeePanels()
        LoadBonoData()

        AppServices.RedondearFrame(Frame4)
        cmdAyudaHtml.Location = cmd_Ayuda.Location
        ' Only the "MOXI" licence value shows the HTML help button. It sits at the old button's
        ' position, so the two never show together.
        If AppServices.cLicConexiones = "MOXI" Then
            cmd_Ayuda.Visible = False
            cmdAyudaHtml.Visible = True
        Else
            cmd_Ayuda.Visible = True
            cmdAyudaHtml.Visible = False
        End If

    End Sub

    Public Sub CargarDatosIniciales()

        Dim TbReCli As DataTableReader = _database.ConsultaBD_DataTableReader("Select EnableConfBono from Empresa where nidempr = " & AppServices.Gempresa)
        If TbReCli.Read() Then
            ' A null EnableConfBono gives 0 decimals.
            _decimales = IIf(IsDBNull(TbReCli("EnableConfBono")), 0, TbReCli("EnableConfBono"))
        End If

        TbReCli = _database.ConsultaBD_DataTableReader("Select cNumeDevo from TicketDevolucionBono where nidempr=" & AppServices.Gempresa & Funciones.TxaConfAjustes)
        If TbReCli.Read() Then
            ' If there is no TicketDevolucionBono row, _cantidad keeps whatever value it had
            ' before.
            _cantidad = TbReCli("cNumeDevo")
        End If

        TbReCli = _database.ConsultaBD_DataTableReader("Select lImprFiso from ConfiguracionAjustes" & AppServices.CadenaInner_Ajustes & AppServices.CadenaWhere_Ajustes & Funciones.TxaConfAjustes)
        If TbReCli.Read() Then
            If IsDBNull(TbReCli("lImprFiso")) Then
                chkImprimir.Checked = False
            Else
                ' Only "S" ticks the box; any other value clears it. If there is no row, the
                ' checkbox is left unchanged.
                chkImprimir.Checked = IIf(TbReCli("lImprFiso") = "S", True, False)
            End If
        End If

    End Sub

End Class
