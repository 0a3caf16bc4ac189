' Hands out sequence numbers for sales, invoices, bonus consumptions, gift cards and deposits, and
' reads the current draw settings when a Venta is built. Each Obtener... counter method follows
' the same order: take and await its own ID lock on the ConexionBD, read the last number, store
' that number plus one in the parametros table, close the reader and release the lock. The value
' returned is the number read, not the incremented one. ObtenerUltimoNumFacReal is the one
' read-only helper; the gift-card counter uses it as a fallback seed.
Imports Ticket
Imports Utilidades
Partial Public Class Venta
    ''' <summary>
    ''' Filled by the constructor with the draw row's Url, or left empty.
    ''' </summary>
    Dim _operatorCode As String = ""
    ''' <summary>
    ''' Holds the Boolean result of comparing U_Array with 1; every branch in the constructor sets
    ''' it the same way.
    ''' </summary>
    Dim _isSynced As Boolean = U_Array = 1
    Sub New(ByVal bd As ConexionBD)
        ' Only the first row of the weekly-draw query is read. With no row, the field initializers
        ' stay in force.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(
             _ConsultaBD_SorteoSemanal())
        If dtr.Read Then
            ' A null or empty TipoSorteo clears the code. A type other than the two checked below
            ' keeps the earlier values.
            If IsDBNull(dtr("TipoSorteo")) Then
                _isSynced = U_Array = 1
                _operatorCode = ""
            Else
                If dtr("TipoSorteo") = "" Then
                    _isSynced = U_Array = 1
                    _operatorCode = ""
                End If
                If dtr("TipoSorteo") = _ConstantesSorteoSemanal_TiposSorteos.Dados_Semana Then
                    _isSynced = U_Array = 1
                    _operatorCode = CStr(dtr("Url"))
                End If
                If dtr("TipoSorteo") = _ConstantesSorteoSemanal_TiposSorteos.Web Then
                    _isSynced = U_Array = 1
                    _operatorCode = CStr(dtr("Url"))
                End If
            End If
        End If
        ' The reader is closed whether or not a row was found.
        dtr.Close()
    End Sub
    Function ObtenerNumFacReal(ByVal bd As ConexionBD, ByVal EsBoleta As Boolean) As Long
        'EsBoleta - verdadero o falso
        'BLOQUEO DE ID FACTURA
        bd.Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        ' Bloqueo_IDs and EspeOn_Bloqueo_IDs run as a pair before any read, so the read and the
        ' update below happen under the Facturas lock.
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        Dim NFaReal As Long = 0
        ' FaTipo stays empty unless EsBoleta is true; it selects which query is built and is also
        ' appended to the description of a newly inserted parameter.
        Dim FaTipo As String = ""
        If EsBoleta Then FaTipo = _FaTipo.Realizada
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoFaReal_sin_ese_tipo(FaTipo))
        If dtr.Read Then
            NFaReal = dtr("NFaReal")
            ' Example: a last number of 41 writes Valor=42 to the NumUltimaFactura parameter row
            ' and returns 41.
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NFaReal + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumUltimaFactura) & "'", _
                        U_True, "", "", "", _
                         NFaReal + 1)
        Else
            ' With no previous invoice a new parameter row is inserted holding 1 (0 + 1), and the
            ' function returns 0. The insert's result in i is not checked.
            Dim i As Integer = bd.GrabacionBD(_Tablas.parametros, _
                                  _Columnas.ValorParBD, _
                                       " ", _ParBDs(_ParamatrosBD.NumUltimaFactura), _Columnas.DescrParBD, _
                                          "Numero de la ultima factura, lo utiliza el programa soltaLor " & FaTipo, U_Siguiente, U_Siguiente, NFaReal + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID FACTURA
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        ' The lock is released before the number is returned to the caller.
        Return NFaReal
    End Function
    Function ObtenerUltimoNumFacReal(ByVal bd As ConexionBD) As Long
        Dim NFaReal As Long = 0
        ' Read-only: no ID lock is taken here.
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoNFaReal())
        If dtr.Read Then
            ' MAX over an empty set gives a null row rather than no row, so null is mapped to 0.
            NFaReal = CType(IIf(IsDBNull(dtr("MAX(NFaReal)")), 0, dtr("MAX(NFaReal)")), Long)
        End If
        dtr.Close()
        Return NFaReal
    End Function
    Function ObtenerNumVenta(ByVal bd As ConexionBD) As Long
        'BLOQUEO DE ID  VENTAS
        bd.Bloqueo_IDs(_Bloqueos_IDs.NumVenta)
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.NumVenta)
        Dim NumVenta As Long = 0
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoNVenta())
        If dtr.Read Then
            ' Unlike the invoice counters, no parameter row is created when the query returns
            ' nothing; the result is then 0 and the table is left unchanged.
            NumVenta = dtr("NumVenta")
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NumVenta + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumVenta) & "'", _
                        U_True, "", "", "", _
                         NumVenta + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID  VENTAS
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.NumVenta)
        Return NumVenta
    End Function
    Function ObtenerNumFacConsecutivo(ByVal bd As ConexionBD) As Long
        'BLOQUEO DE ID FACTURA
        bd.Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        Dim NFaReal As Long = 0
        ' The type is always Contrato here, and a different query is used than in
        ' ObtenerNumFacReal, but both write the same NumUltimaFactura parameter under the same
        ' Facturas lock.
        Dim FaTipo As String = _FaTipo.Contrato
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoFaReal(FaTipo))
        If dtr.Read Then
            NFaReal = dtr("NFaReal")
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NFaReal + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumUltimaFactura) & "'", _
                        U_True, "", "", "", _
                         NFaReal + 1)
        Else
            ' Same first-use path as ObtenerNumFacReal: a row holding 1 is inserted and 0 is
            ' returned.
            Dim i As Integer = bd.GrabacionBD(_Tablas.parametros, _
                                  _Columnas.ValorParBD, _
                                       " ", _ParBDs(_ParamatrosBD.NumUltimaFactura), _Columnas.DescrParBD, _
                                          "Numero de la ultima factura, lo utiliza el programa soltaLor " & FaTipo, U_Siguiente, U_Siguiente, NFaReal + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID FACTURA
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.Facturas)
        Return NFaReal
    End Function
    Function ObtenerNumeroConsumoBono(ByVal bd As ConexionBD, _
                                      ByVal EsBoleta As Boolean) As Long
        'EsBoleta - verdadero o falso
        'BLOQUEO DE ID CONSUMO BONO
        bd.Bloqueo_IDs(_Bloqueos_IDs.NumeroConsumoBono)
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.NumeroConsumoBono)
        Dim NumeroConsumoBono As Long = 0
        ' Estado filters the query and is appended to the description text of a new parameter row.
        Dim Estado As String = _Estados_Bonos_Temporada.Consumido
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoNumeroConsumoBono(Estado))
        If dtr.Read Then
            NumeroConsumoBono = dtr("NumeroConsumoBono")
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NumeroConsumoBono + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumeroConsumoBono) & "'", _
                        U_True, "", "", "", _
                         NumeroConsumoBono + 1)
        Else
            ' On first use the NumeroConsumoBono parameter starts at 1 and the function returns 0.
            Dim i As Integer = bd.GrabacionBD(_Tablas.parametros, _
                                  _Columnas.ValorParBD, _
                                       " ", _ParBDs(_ParamatrosBD.NumeroConsumoBono), _Columnas.DescrParBD, _
                                          "Numero del consumo del bono, lo utiliza el programa soltaLor " & Estado, U_Siguiente, U_Siguiente, NumeroConsumoBono + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID CONSUMO BONO
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.NumeroConsumoBono)
        Return NumeroConsumoBono
    End Function

    Function ObtenerNumeroTarjetaRegalo(ByVal bd As ConexionBD) As Long
        'BLOQUEO DE ID TARJETA REGALO
        bd.Bloqueo_IDs(_Bloqueos_IDs.NumeroTarjetaRegalo)
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.NumeroTarjetaRegalo)
        Dim NumeroTarjetaRegalo As Long = 0
        Dim Estado As String = _Estados_activaciones_TR.Activada
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoNumeroActivacionesTRAumentado(Estado))
        If dtr.Read Then
            NumeroTarjetaRegalo = dtr("NumeroTarjetaRegalo")
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NumeroTarjetaRegalo + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumeroTarjetaRegalo) & "'", _
                        U_True, "", "", "", _
                         NumeroTarjetaRegalo + 1)
        Else
            ' Seeds the gift-card sequence from the largest real invoice number instead of 0.
            ' Example: no activations and MAX(NFaReal)=250 stores 251 and returns 250. This read
            ' runs under the NumeroTarjetaRegalo lock only, not the Facturas lock.
            NumeroTarjetaRegalo = ObtenerUltimoNumFacReal(bd)
            Dim i As Integer = bd.GrabacionBD(_Tablas.parametros, _
                                  _Columnas.ValorParBD, _
                                       " ", _ParBDs(_ParamatrosBD.NumeroTarjetaRegalo), _Columnas.DescrParBD, _
                                          "Numero de la tarjeta regalo, lo utiliza el programa soltaLor " & Estado, U_Siguiente, U_Siguiente, NumeroTarjetaRegalo + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID TARJETA REGALO
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.NumeroTarjetaRegalo)
        Return NumeroTarjetaRegalo
    End Function

    Function ObtenerNumeroDineroDeposito(ByVal bd As ConexionBD) As Long
        'BLOQUEO DE ID DINERO DEPOSITO
        bd.Bloqueo_IDs(_Bloqueos_IDs.NumeroDineroDeposito)
        bd.EspeOn_Bloqueo_IDs(_Bloqueos_IDs.NumeroDineroDeposito)
        Dim NumeroDineroDeposito As Long = 0
        ' Estado is not passed to the query below; it only ends up in the description of a newly
        ' created parameter row.
        Dim Estado As String = _Estados_Bonos_Temporada.Consumido
        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(_ConsultaBD_UltimoNumeroDineroDepositoAumentado)
        If dtr.Read Then
            NumeroDineroDeposito = dtr("NumeroDineroDeposito")
            bd.Update_BD_Local(_Tablas.parametros, _
                               "Valor=" & NumeroDineroDeposito + 1, _
                                "", U_True, _
                    "ValorParBD='" & _ParBDs(_ParamatrosBD.NumeroDineroDeposito) & "'", _
                        U_True, "", "", "", _
                        NumeroDineroDeposito + 1)
        Else
            ' First use stores 1 and returns 0, as in the other counters.
            Dim i As Integer = bd.GrabacionBD(_Tablas.parametros, _
                                  _Columnas.ValorParBD, _
                                       " ", _ParBDs(_ParamatrosBD.NumeroDineroDeposito), _Columnas.DescrParBD, _
                                          "Numero del dinero en deposito, lo utiliza el programa soltaLor " & Estado, U_Siguiente, U_Siguiente, NumeroDineroDeposito + 1)
        End If
        dtr.Close()
        'DESBLOQUEO DE ID DINERO DEPOSITO
        bd.Desb_Bloqueo_IDs(_Bloqueos_IDs.NumeroDineroDeposito)
        ' Returns the number read before the increment; the stored parameter is one higher.
        Return NumeroDineroDeposito
    End Function

End Class
