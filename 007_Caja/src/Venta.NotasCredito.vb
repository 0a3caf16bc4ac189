' Reads the newest credit-note row for an account from Venta_NotasCredito, limited to rows dated
' today, and returns its charge type. Depending on that type, it also passes back either a balance
' or a note id and amount through the ByRef outputs. Both functions build the same query and
' differ only in how they name the charge types they recognise. Outputs are reset to the not-valid
' markers first, so a caller can tell when no row matched.
Imports App

Partial Public Class Venta
    ''' <summary>
    '''     Determina si una cuenta tiene una NC asociada y regresa sus datos
    ''' </summary>
    ''' <param name="idCuenta">Identificador de la cuenta a evaluar</param>
    ''' <param name="saldo">Saldo de la nota de credito</param>
    ''' <param name="idNotaCredito">Identificador de la nota de credito asociada</param>
    ''' <param name="montoNotaCredito">Monto de la nota de credito asociada</param>
    ''' <returns>Tipo de cargo asociado a la cuenta</returns>
    Private Function LookupSaleRecord(idCuenta As Int64, ByRef saldo As Double, ByRef idNotaCredito As Int64, ByRef montoNotaCredito As Double) As Integer
        ' Stays AUTONUMERO_NO_VALIDO when no row is found, which tells the caller the account has
        ' no note for today.
        Dim idTipoCargo As Integer = AUTONUMERO_NO_VALIDO

        ' Every output is reset before querying, so values the caller passed in never survive a
        ' miss or an unhandled charge type.
        saldo = UTILERIAS_NO_VALIDO
        idNotaCredito = AUTONUMERO_NO_VALIDO
        montoNotaCredito = UTILERIAS_NO_VALIDO

        Dim sCampoFechaInt As String = "FechaInt"
        Dim MataBD As Boolean = False
        ' When either connection string names one particular server, the date filter compares
        ' FechaMod instead of FechaInt.
        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains("data source=srvdatos.example\instancia;") Or LCase(AppGlobals.Connection.ConnectionString).Contains("data source=srvdatos.example\instancia;") Then
            MataBD = True
            sCampoFechaInt = "FechaMod"
        End If

        ' The chosen date column must equal today's server date, run through ConvDateTimeToString
        ' with the column name and cast to bigint. TOP (1) with ORDER BY IdNotaCredito DESC keeps
        ' only the highest note id when several rows match.
        Dim sQuery = String.Concat({
                                                "SELECT TOP (1) IdTipoCargo, Saldo, IdNotaCredito, MontoNotaCredito FROM Venta_NotasCredito With(Nolock) WHERE idCuenta=" _
                                                , CStr(idCuenta) _
                                                , " AND " _
                                                , sCampoFechaInt _
                                                , "=Cast(UNION_UTILERIAS.dbo.ConvDateTimeToString(Getdate()," _
                                                , sCampoFechaInt _
                                                , ") As bigint) ORDER BY IdNotaCredito DESC" _
                                            })
        Dim drdDatos As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sQuery)
        If (drdDatos.Read()) Then
            idTipoCargo = CInt(drdDatos.Item("IdTipoCargo"))
            ' Type 0 fills only saldo, and type 1 fills only the note id and amount. For example,
            ' a row with IdTipoCargo 1 and IdNotaCredito 57 returns 1 with idNotaCredito = 57,
            ' while saldo keeps UTILERIAS_NO_VALIDO.
            If (idTipoCargo = 0) Then
                saldo = drdDatos.Item("Saldo")
            ElseIf (idTipoCargo = 1) Then
                idNotaCredito = CLng(drdDatos.Item("IdNotaCredito"))
                montoNotaCredito = drdDatos.Item("MontoNotaCredito")
            End If
        End If
        ' The reader is closed before the type is returned, whether or not a row was read.
        drdDatos.Close()
        Return idTipoCargo
    End Function

    ''' <summary>
    ''' Runs the same query and fills the same outputs as LookupSaleRecord, but matches the charge
    ''' type against NOTA_CREDITO_CON_VISOR and NOTA_CREDITO_V3 instead of the literals 0 and 1.
    ''' </summary>
    Private Function LookupSaleRecordBackup(idCuenta As Int64, ByRef saldo As Double, ByRef idNotaCredito As Int64, ByRef montonotacredito As Double) As Integer
        Dim idTipoCargo As Integer = AUTONUMERO_NO_VALIDO

        saldo = UTILERIAS_NO_VALIDO
        idNotaCredito = AUTONUMERO_NO_VALIDO
        montonotacredito = UTILERIAS_NO_VALIDO

        Dim sCampoFechaInt As String = "FechaInt"
        Dim MataBD As Boolean = False
        ' Applies the same server check as above, switching the filter to FechaMod.
        If LCase(AppGlobals.Database._conexion.ConnectionString).Contains("data source=srvdatos.example\instancia;") Or LCase(AppGlobals.Connection.ConnectionString).Contains("data source=srvdatos.example\instancia;") Then
            MataBD = True
            sCampoFechaInt = "FechaMod"
        End If

        Dim sQuery = String.Concat({
                                                "SELECT TOP (1) IdTipoCargo, Saldo, IdNotaCredito, MontoNotaCredito FROM Venta_NotasCredito With(Nolock) WHERE idCuenta=" _
                                                , CStr(idCuenta) _
                                                , " AND " _
                                                , sCampoFechaInt _
                                                , "=Cast(UNION_UTILERIAS.dbo.ConvDateTimeToString(Getdate()," _
                                                , sCampoFechaInt _
                                                , ") As bigint) ORDER BY IdNotaCredito DESC" _
                                            })
        Dim drdDatos As DataTableReader = AppGlobals.Database.ConsultaBD_DataTableReader(sQuery)
        If (drdDatos.Read()) Then
            idTipoCargo = CInt(drdDatos.Item("IdTipoCargo"))
            ' A type matching neither constant is still returned, with all outputs left at their
            ' reset values.
            If (idTipoCargo = NOTA_CREDITO_CON_VISOR) Then
                saldo = drdDatos.Item("Saldo")
            ElseIf (idTipoCargo = NOTA_CREDITO_V3) Then
                idNotaCredito = CLng(drdDatos.Item("IdNotaCredito"))
                montonotacredito = drdDatos.Item("MontoNotaCredito")
            End If
        End If
        drdDatos.Close()
        Return idTipoCargo
    End Function
End Class
