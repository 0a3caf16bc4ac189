Partial Class frmPrincipal

    ''' <summary>
    ''' Opciones que leen frmEspera y frmGrafico. Sus valores no están en este repositorio: valen False.
    ''' </summary>
    Friend NotInheritable Class var_Constantes
        Public Const USAR_ESPERA As Boolean = False
        Public Const AJUSTAR_TAMAÑO As Boolean = False
    End Class

End Class
