' Nombres que usa el menú de stock del TPV (frmPrincipalTPV) y que ningún archivo define. Sus valores no están en
' este repositorio: cada uno vale el valor vacío de su tipo.
Namespace Global.Core

    ''' <summary>El "ningún menú abierto" de frmPrincipalTPV: FormClosing vuelve a él la instancia guardada.</summary>
    Friend NotInheritable Class CurrentFrmPrincipalTPV
        Public Shared ReadOnly Value As Stock.frmPrincipalTPV = Nothing
    End Class

    ''' <summary>Tipos de programa con que se compara AppState.CurrentLocale para elegir la ayuda de voz.</summary>
    Friend NotInheritable Class TiposAplicaciones
        Public Const VusT As String = "", TPVT As String = "", TPVTactilWindows8 As String = "", POS As String = "",
                     StockTactil As String = "", PedidosTactil As String = "", VentasTactil As String = "",
                     ListadosTactil As String = "", AlmacenTactil As String = ""
    End Class

    ''' <summary>La ayuda de voz del programa táctil y la del TPV.</summary>
    Friend NotInheritable Class TiposProgramaAudio
        Public Const ProgramaTPVTactil As String = "", ProgramaTPV As String = ""
    End Class

    ''' <summary>Tipos de movimiento de stock que el menú pasa a frmStockBase.</summary>
    Friend NotInheritable Class TiposAyudaFamilias
        Public Const Regularizar As Integer = 0, Devoluciones As Integer = 0, EntradasSinPedido As Integer = 0
    End Class

    ''' <summary>Opciones de stock y de listado de stock (frmStockBase, frmOrdenListado, Generales).</summary>
    Friend NotInheritable Class OpcionesStock
        Public Const CalderasListas As Integer = 0, Principal As Integer = 0
    End Class

    Friend NotInheritable Class OpcionesStocklistado
        Public Const Principal As Integer = 0
    End Class

    ''' <summary>Tipos de licencia que CheckLicense distingue.</summary>
    Friend NotInheritable Class LicenciasSoftware
        Public Const LicenciaCortesia As String = "", LicenciaFV As String = ""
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
