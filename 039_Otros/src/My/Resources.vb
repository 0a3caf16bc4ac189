Namespace My.Resources

    ''' <summary>
    ''' Los recursos del proyecto (su Resources.resx no está en el repositorio). FUENTE es el nombre de la
    ''' letra de frmFechas, la de sus otros formularios.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property FUENTE As String = "Arial"
    End Module

End Namespace
