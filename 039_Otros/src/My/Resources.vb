Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio). FUENTE, el nombre de la
    ''' letra de frmFechas, se perdió con él y queda vacío.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property FUENTE As String = ""
    End Module

End Namespace
