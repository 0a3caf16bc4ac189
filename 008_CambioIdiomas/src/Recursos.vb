' Lookup class of the hidden numbers of frm_ModificarIdioma (its strings go through 048's lookup of the same
' namespace). Its values are not in this repository: every member answers 0.
Namespace Global.A
    Friend NotInheritable Class cb6b0561d8f93d78c264a925f7d5f7138
        Friend Shared Function c436e23e632df4be7bb944aba621bcdbb(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

' The translation scripts that fill Traducciones (the built-in languages, the default entry and the
' base translation a new language starts from). Their contents are not in this repository: every
' script is empty.
Friend Module CreaTraducciones_MO1
    Friend ReadOnly TablaTraducciones As String = String.Empty
    Friend ReadOnly InsertarTraducciones As String = String.Empty
    Friend ReadOnly TablaTraducciones_Defecto As String = String.Empty
    Friend ReadOnly InsertarTraducciones_Defecto As String = String.Empty
End Module

Namespace Idiomas_Esp
    Friend Module traduccionEsp_MO1
        Friend ReadOnly TraduccionBase As String = String.Empty
    End Module
End Namespace
