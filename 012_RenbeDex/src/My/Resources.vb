' The strings of the missing Resources.resx that frmActualizacion reads (address pieces and database
' name markers). Their values are not in this repository: every one answers String.Empty.
Namespace My.Resources
    <HideModuleName()>
    Friend Module Resources
        Friend ReadOnly Property cFrm As String = String.Empty
        Friend ReadOnly Property cPunto As String = String.Empty
        Friend ReadOnly Property cBDAccess As String = String.Empty
        Friend ReadOnly Property cBDAccess2 As String = String.Empty
        Friend ReadOnly Property cHTTPS As String = String.Empty
        Friend ReadOnly Property cCodice As String = String.Empty
        Friend ReadOnly Property cPuntoCom As String = String.Empty
        Friend ReadOnly Property cPuntoCom2 As String = String.Empty
        Friend ReadOnly Property cCodiceBD As String = String.Empty
        Friend ReadOnly Property cCodiceGlob As String = String.Empty
        Friend ReadOnly Property cCodiceCo As String = String.Empty
        Friend ReadOnly Property cDallevio As String = String.Empty
        Friend ReadOnly Property xWeb As String = String.Empty
    End Module
End Namespace
