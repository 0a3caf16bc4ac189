' The voucher workspace's settings (frm_AltaBono: voucher series, last number, numbering flag, resize flag): the
' part's settings.settings is not in this repository, so their defaults are not known and each one is the empty
' value of its type.
Namespace My

    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the single instance, so reads and writes through Default lock the
        ''' settings base.
        ''' </summary>
        Private Shared ReadOnly defaultInstance As MySettings = CType(Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' User-scoped values are kept for each user. A change made through a setter lasts beyond
        ''' the run only once Save is called on the instance.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Bono_Serie() As String
            Get
                Return CType(Me("Bono_Serie"), String)
            End Get
            Set
                Me("Bono_Serie") = Value
            End Set
        End Property

        ''' <summary>
        ''' Until a value is saved, the attribute's text "0" is converted to the Integer 0. The
        ''' getter's CType then unboxes the stored value.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Bono_Ultimo() As Integer
            Get
                Return CType(Me("Bono_Ultimo"), Integer)
            End Get
            Set
                Me("Bono_Ultimo") = Value
            End Set
        End Property

        ''' <summary>
        ''' Both flags start from the text "False" until a value is saved.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Bono_Numero() As Boolean
            Get
                Return CType(Me("Bono_Numero"), Boolean)
            End Get
            Set
                Me("Bono_Numero") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Tamaño() As Boolean
            Get
                Return CType(Me("Tamaño"), Boolean)
            End Get
            Set
                Me("Tamaño") = Value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsModule
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Bonos.My.MySettings
            Get
                ' Every My.Settings access returns the same shared instance, so each screen reads
                ' and writes the same values.
                Return Global.Bonos.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
