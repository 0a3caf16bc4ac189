Partial Class frmPrincipal

    ''' <summary>
    ''' Opciones que leen frmEspera y frmGrafico: la espera sin cierre propio (la cierra quien la abre) y las letras
    ''' que cambian de tamaño con la ventana.
    ''' </summary>
    Friend NotInheritable Class var_Constantes
        Public Const USAR_ESPERA As Boolean = False
        Public Const AJUSTAR_TAMAÑO As Boolean = True
    End Class

End Class
