' Lookup class of the hidden numbers of frm_ModificarIdioma (its strings go through 048's lookup of the same
' namespace). Its values are not in this repository: every member answers 0.
Namespace Global.A
    Friend NotInheritable Class cb6b0561d8f93d78c264a925f7d5f7138
        Friend Shared Function c436e23e632df4be7bb944aba621bcdbb(ByVal id As Integer) As Integer
            Return 0
        End Function
    End Class
End Namespace

' The translation scripts that fill Traducciones, as frm_Idiomas hands them to Insert_BD_Local: field=value pairs,
' each followed by a comma. The built-in language is Spanish (Trad_Español, the language the forms are written in, the
' one its tile chooses), and it is the default entry's value; a new language is a row of its own code (<Codigo>, the
' name typed) with the base translation, Spanish.
Friend Module CreaTraducciones_MO1
    Friend ReadOnly TablaTraducciones As String = "Codigo=Trad_Español,"
    Friend ReadOnly InsertarTraducciones As String = "Valor=Trad_Español,"
    Friend ReadOnly TablaTraducciones_Defecto As String = "Codigo=Trad_Por_Defecto,"
    Friend ReadOnly InsertarTraducciones_Defecto As String = "Valor=Trad_Español,"
End Module

Namespace Idiomas_Esp
    Friend Module traduccionEsp_MO1
        Friend ReadOnly TraduccionBase As String = "Codigo=<Codigo>,Valor=Trad_Español,"
    End Module
End Namespace
