' Translates the form's active reference name into a replacement label. The value is uppercased
' and then compared exactly against a fixed table of names, and several names share the same
' label. If no name matches, the uppercased input is returned unchanged. The only state involved
' is the referenciaactivo field, which the function reads but never changes.
Imports System.Net.Http
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class frmArbol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the raw reference text that RecuperarReferencia reads. Letter case does not matter,
    ''' because it is uppercased before any comparison.
    ''' </summary>
    Private referenciaactivo As String

    ''' <summary>
    ''' Returns the mapped label for the current reference, or the uppercased reference when it has
    ''' no entry. For example, a stored "abc" comes back as "ABC".
    ''' </summary>
    Friend Function RecuperarReferencia() As String
        ' Every Case label is written in capitals, so uppercasing first lets input in any mix of
        ' letter case reach its entry. A label containing a lowercase letter could never match.
        Dim referencia As String = UCase(referenciaactivo)
        ' Each Case is an exact whole-string comparison, with no prefix or partial matching.
        ' Spaces, dots and hyphens must match the label character for character. Because no label
        ' appears twice, the order of the cases does not change the result.
        Select Case referencia
            Case "TRAC SRL"
                referencia = "Claro Motos Colombia S.A.S."
            Case "TRAC S.A.S"
                referencia = "Telecom Personal"
            Case "TRASER SRL"
                referencia = "TELECOM Argentina SA"
            Case "TRASER SAS"
                referencia = "TELECOM Argentina SA"
            Case "TRAC URUGUAY SA EN REORGANIZACION CONCURSAL - CUD"
                referencia = "Telecom Personal"
            Case "TRAC URUGUAY SA CONCURSAL - CUD"
                referencia = "Claro Motos Colombia S.A.S."
            Case "TRAC DEL PARAGUAY SA EN REORGANIZACION CONCURSAL - CUD"
                referencia = "Telecom Personal"
            Case "TRAC DEL PARAGUAY SA CONCURSAL - CUD"
                referencia = "TELECOM Argentina SA"
            Case "COMBUSTIBLES SA"
                referencia = "Claro Motos Colombia S.A.S."
            Case "SUCROALCOOL"
                referencia = "TELECOM Argentina SA"
            Case "ALUN COMERCIALIZACION NEST"
                referencia = "Telecom Personal"
            Case "ALUN COMERCIALIZACION ATOMY"
                referencia = "Telecom Personal"
            ' This name matches only when it stands alone. The longer names that begin with it are
            ' separate entries above and may map to a different label.
            Case "ALUN COMERCIALIZACION"
                referencia = "Claro Motos Colombia S.A.S."
            Case "EL RAIDER DE NEUQUEN"
                referencia = "TELECEL SAE"
            Case "PUERTO BUQUEBUS"
                referencia = "Axion"
            Case "PUERTO BUQUEBUS DIF NACIONAL"
                referencia = "Axion"
            Case "PUERTO BUQUEBUS RECREO"
                referencia = "Afrisam SRL"
            Case "PUERTO BUQUEBUS DIF INTERNACIONAL"
                referencia = "TELECEL SAE"
            Case "FEPASO"
                referencia = "Afrisam SRL"
            Case "SISTRAL ASUNCION PARAGUAY CONCURSAL - CUD"
                referencia = "Axion"
            Case "ESCAPE"
                referencia = "TELECEL SAE"
            Case "LABORATORIO IPA"
                referencia = "Axion"
            Case "APPLE"
                referencia = "Afrisam SRL"
            Case "QUINTA REPUESTOS ESTIBA"
                referencia = "Afrisam SRL"
            Case "CLUB GRAL BELGRANO"
                referencia = "TELECEL SAE"
            Case "SANATORIO GUEMES"
                referencia = "Axion"
            Case "GUEMES"
                referencia = "Afrisam SRL"
            Case "TRAC SRL PARAGUAY"
                referencia = "Basartech SA"
            Case "TRAC URUGUAY SA"
                referencia = "Basartech SA"
            Case "CLUBTEL TRANSMISIONES S.A"
                referencia = "Basartech SA"
            Case "SPORTCLUBGROUP S.A.U. - TELECOM IVS PARAGUAY"
                referencia = "Basartech SA"
            Case "SPORTCLUBGROUP - ORANGE PY DC"
                referencia = "Aceves Jonathan"
            Case "BLUE TEXTIL SA"
                referencia = "Aceves Jonathan"
            Case "FALCON SRL"
                referencia = "BARUAN SA"
            Case "CPR HOLDING SA"
                referencia = "BARUAN SA"
            Case "CINTE SA"
                referencia = "Aceves Jonathan"
            Case "CLINICA CORREA"
                referencia = "BARUAN SA"
            Case "CLINICA CORREA ESTIBA"
                referencia = "Basartech SA"
            Case "INFIBEAM AVANTI"
                referencia = "BARUAN SA"
            Case "MENTEA SA"
                referencia = "Aceves Jonathan"
        End Select
        ' The same variable carries both the uppercased input and any mapped label. When no case
        ' matched, the uppercased text is returned rather than the stored field's original casing.
        Return referencia
    End Function

End Class
