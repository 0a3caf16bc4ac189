' Nombres que usa el menú de stock del TPV (frmPrincipalTPV) y que ningún archivo define: tipos de programa, ayudas
' de voz, modos de frmStockBase, opciones de listado y tipos de licencia.
Namespace Global.Core

    ''' <summary>El "ningún menú abierto" de frmPrincipalTPV: FormClosing vuelve a él la instancia guardada.</summary>
    Friend NotInheritable Class CurrentFrmPrincipalTPV
        Public Shared ReadOnly Value As Stock.frmPrincipalTPV = Nothing
    End Class

    ''' <summary>Tipos de programa con que se compara AppState.CurrentLocale para elegir la ayuda de voz.</summary>
    Friend NotInheritable Class TiposAplicaciones
        Public Const VusT As String = "VusT", TPVT As String = "TPVT", TPVTactilWindows8 As String = "TPVTactilWindows8", POS As String = "POS",
                     StockTactil As String = "StockTactil", PedidosTactil As String = "PedidosTactil", VentasTactil As String = "VentasTactil",
                     ListadosTactil As String = "ListadosTactil", AlmacenTactil As String = "AlmacenTactil"
    End Class

    ''' <summary>La ayuda de voz del programa táctil y la del TPV.</summary>
    Friend NotInheritable Class TiposProgramaAudio
        Public Const ProgramaTPVTactil As String = "TPVTactil", ProgramaTPV As String = "TPV"
    End Class

    ''' <summary>Tipos de movimiento de stock que el menú pasa a frmStockBase (1 es el inventario, 2 el consumo interno).</summary>
    Friend NotInheritable Class TiposAyudaFamilias
        Public Const Regularizar As Integer = 3, Devoluciones As Integer = 5, EntradasSinPedido As Integer = 6
    End Class

    ''' <summary>Opciones de stock y de listado de stock (frmStockBase, frmOrdenListado, Generales).</summary>
    Friend NotInheritable Class OpcionesStock
        Public Const CalderasListas As Integer = 8, Principal As Integer = 1
    End Class

    Friend NotInheritable Class OpcionesStocklistado
        Public Const Principal As Integer = 1
    End Class

    ''' <summary>Tipos de licencia que CheckLicense distingue.</summary>
    Friend NotInheritable Class LicenciasSoftware
        Public Const LicenciaCortesia As String = "CORTESIA", LicenciaFV As String = "FV"
    End Class

    ''' <summary>Las pantallas de stock que el perfil del usuario actual tiene permitidas; nadie lo rellena aquí.</summary>
    Friend NotInheritable Class UsuarioActual
        Public Shared ReadOnly perfil As New PerfilUsuario
    End Class

    Friend NotInheritable Class PerfilUsuario
        Public pantalla_stock_entrada, pantalla_stock_reparar, pantalla_stock_pruebas, pantalla_stock_salida_convector,
               pantalla_stock_salida_caldera, pantalla_stock_expedido, pantalla_stock_reparado, pantalla_stock_reparando,
               pantalla_stock_pruebas_fallidas, pantalla_stock_interno As Boolean
    End Class

End Namespace
