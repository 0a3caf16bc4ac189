' The strings of the missing Resources.resx that frmActualizacion reads: the separator of the form's colour key (as
' 003 and 034 join it), the file name's extension mark and the Access providers (as 042's obtenerNombreBD tests
' them), the pieces of the three web addresses that lblWeb_Click opens, the database-name markers that choose them,
' and the mark that the notice's text holds where the address goes (the designer's placeholder of lblWeb).
Namespace My.Resources
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property cFrm As String = Utilidades.Constantes.Comunes.PATH_SEPARATOR
        Friend ReadOnly Property cPunto As String = "."
        Friend ReadOnly Property cBDAccess As String = "provider=microsoft.jet"
        Friend ReadOnly Property cBDAccess2 As String = "provider=microsoft.ace"
        Friend ReadOnly Property cHTTPS As String = "https://www."
        Friend ReadOnly Property cCodice As String = "codice"
        Friend ReadOnly Property cPuntoCom As String = ".com"
        Friend ReadOnly Property cPuntoCom2 As String = ".com.co"
        Friend ReadOnly Property cCodiceBD As String = "CODICE"
        Friend ReadOnly Property cCodiceGlob As String = "CODICE_GLOBAL"
        Friend ReadOnly Property cCodiceCo As String = "codice"
        Friend ReadOnly Property cDallevio As String = "dallevio"
        Friend ReadOnly Property xWeb As String = "xxxxxxxxx"
    End Module
End Namespace
