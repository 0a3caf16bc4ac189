Namespace My

    ''' <summary>Los ajustes de frmCierre (su Settings.settings no está en el repositorio): el cierre sin confirmación y las letras sin escalar.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings As New MySettings
    End Module

    Friend NotInheritable Class MySettings
        Public Property EOEJEMPLO As Boolean
        Public Property Campo3 As Boolean
    End Class

    Namespace Resources
        ''' <summary>Los recursos del proyecto (su Resources.resx no está en el repositorio): imagen en blanco (Nothing) y el título de los avisos.</summary>
        <Global.Microsoft.VisualBasic.HideModuleName()>
        Friend Module Resources
            Friend ReadOnly Property NO_imagen As System.Drawing.Image = Nothing
        End Module

        Friend Module Principal
            Friend ReadOnly Property Aviso As String = "Aviso"
        End Module
    End Namespace

End Namespace
