Namespace My

    ' Los ajustes de los bonos que lee Venta.BonoActivo; su settings.settings no está en el repositorio,
    ' así que sus valores por defecto no se conocen: cada uno vale el valor vacío de su tipo.
    Partial Friend NotInheritable Class MySettings

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ControlBonos() As Boolean
            Get
                Return CType(Me("ControlBonos"), Boolean)
            End Get
            Set
                Me("ControlBonos") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property NumBonosPorDefecto() As Integer
            Get
                Return CType(Me("NumBonosPorDefecto"), Integer)
            End Get
            Set
                Me("NumBonosPorDefecto") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property condicionPromocion() As Boolean
            Get
                Return CType(Me("condicionPromocion"), Boolean)
            End Get
            Set
                Me("condicionPromocion") = Value
            End Set
        End Property
    End Class
End Namespace
