''' <summary>
''' El consecutivo, el código de seguridad y la clave de un comprobante: las funciones de A.ModIdentificadores,
''' bajo los nombres con que las llaman EnviarFacturaCR (C_Factura) y EnviarFacturaCH (CostaRica).
''' </summary>
Public Class C_Factura
    ''' <summary>
    ''' Forwards its four arguments in the same order to A.ArmarDocId and returns that string as is.
    ''' Nothing is checked or changed here.
    ''' </summary>
    Public Shared Function getConsecutivo(tipoSecuencia As String, serie As String, rvd As String, numero As String) As String
        Return A.ArmarDocId(tipoSecuencia, serie, rvd, numero)
    End Function

    ''' <summary>
    ''' Forwards all five arguments, including the date, in order to A.ArmarIdentificadorNumerado
    ''' and returns its result unchanged.
    ''' </summary>
    Public Shared Function getCodigoSeguridad(identificador As String, serie As String, numeroCFE As String, fecha As DateTime, numero As String) As String
        Return A.ArmarIdentificadorNumerado(identificador, serie, numeroCFE, fecha, numero)
    End Function

    ''' <summary>
    ''' Forwards the eight arguments in their given order to A.ArmarClave. They are all strings, so
    ''' swapping two at a call site still compiles but changes the result.
    ''' </summary>
    Public Shared Function getClave(version As String, tipoCFE As String, serieCFE As String, nroCFE As String, codigoSeguridad As String, docId As String, une As String, numeroCiego As String) As String
        Return A.ArmarClave(version, tipoCFE, serieCFE, nroCFE, codigoSeguridad, docId, une, numeroCiego)
    End Function
End Class

''' <summary>
''' Each method here calls one C_Factura method with the same arguments. ClaveCR returns what
''' getConsecutivo returns, not what getClave returns.
''' </summary>
Public Class CostaRica
    Public Shared Function ClaveCR(tipoSecuencia As String, serie As String, rvd As String, numero As String) As String
        Return C_Factura.getConsecutivo(tipoSecuencia, serie, rvd, numero)
    End Function

    Public Shared Function NumeroConsecutivoComprobanteCR(identificador As String, serie As String, numeroCFE As String, fecha As DateTime, numero As String) As String
        Return C_Factura.getCodigoSeguridad(identificador, serie, numeroCFE, fecha, numero)
    End Function

    Public Shared Function ConsecutivoHaciendaCR(version As String, tipoCFE As String, serieCFE As String, nroCFE As String, codigoSeguridad As String, docId As String, une As String, numeroCiego As String) As String
        Return C_Factura.getClave(version, tipoCFE, serieCFE, nroCFE, codigoSeguridad, docId, une, numeroCiego)
    End Function
End Class
