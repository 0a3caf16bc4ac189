Namespace Global.Core

    ''' <summary>
    ''' El "ningún formulario abierto" de frmMovimientos: Instance crea uno nuevo mientras la instancia guardada
    ''' es este valor, y FormClosing la vuelve a él.
    ''' </summary>
    Friend NotInheritable Class CurrentFrmMovimientos
        Public Shared ReadOnly Value As Stock.frmMovimientos = Nothing
    End Class

    ''' <summary>Los argumentos con que frmAviso pasa las teclas Intro y Escape a sus botones.</summary>
    Friend NotInheritable Class CurrentEventArgs
        Public Shared ReadOnly Value As EventArgs = EventArgs.Empty
    End Class

End Namespace
