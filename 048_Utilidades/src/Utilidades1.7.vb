' Checks license limits held in the database against live counts read from the same database.
' ValidateLicense reads one parameter row of limits and then runs a chain of count checks. Each
' tripped check replaces the result flag and records a reason through GuardarMotivo. LicCompleta
' matches a row by disk and processor values and compares an encoded slice of one column with a
' stored string. ComprobarLimiteItems caps row counts per table for some program and license
' types.
Imports Microsoft.Win32
Imports System.Management
Imports Resources

Partial Public Class Utilidades1

    ''' <summary>
    ''' The first check always runs. Each later block runs only while bValido is still True, so once
    ''' a block sets it False, no later block runs and no later reason is recorded.
    ''' </summary>
    Private Function ValidateLicense() As Boolean
        Dim pulmonActual As Integer
        Dim tbmaq As Integer
        ' When no check trips, this starting value is what the function returns.
        Dim bValido As Boolean = BinaryResource.ReadInt32(9328) <> 0
        Dim lic_maqadicpro As Long
        Dim lic_maqconpro As Long
        Dim lic_pulmon As Long
        Dim lic_maqadicmod As Long
        Dim lic_maqconmod As Long
        Dim lic_condias As Long
        Dim lic_instalaciones As Long
        Dim lrsparam As DataTableReader

        lrsparam = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11553))
        ' If the parameter query returns no row, every lic_ limit stays 0. Any positive count then
        ' exceeds it: for example, tbmaq = 3 is greater than lic_maqadicpro = 0.
        If lrsparam.Read Then
            ' CLng raises an exception on a DBNull column, so every limit column must hold a
            ' value.
            lic_maqadicpro = CLng(lrsparam(StringResource.ReadString(11602)))
            lic_maqconpro = CLng(lrsparam(StringResource.ReadString(11619)))
            lic_maqconmod = CLng(lrsparam(StringResource.ReadString(11638)))
            lic_pulmon = CLng(lrsparam(StringResource.ReadString(11655)))
            lic_condias = CLng(lrsparam(StringResource.ReadString(11672)))
            lic_instalaciones = CLng(lrsparam(StringResource.ReadString(11691)))
            lic_maqadicmod = CLng(lrsparam(StringResource.ReadString(11710)))
        End If
        ' The reader is closed before the variable is reused for the next query.
        lrsparam.Close()

        lrsparam = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11219))
        If lrsparam.Read Then
            ' tbmaq is kept because the installation-age check further down compares it again.
            tbmaq = CInt(lrsparam(StringResource.ReadString(11328)))
            If tbmaq > lic_maqadicpro Then
                bValido = BinaryResource.ReadInt32(9332) <> 0
                GuardarMotivo(StringResource.ReadString(4299))
            End If
        End If
        lrsparam.Close()

        If bValido Then
            lrsparam = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11345))
            If lrsparam.Read Then
                ' The column value is an Object, so this comparison is resolved by late binding at
                ' run time.
                If lrsparam(StringResource.ReadString(11328)) > lic_maqconpro Then
                    bValido = BinaryResource.ReadInt32(9340) <> 0
                    GuardarMotivo(StringResource.ReadString(8849))
                End If
            End If
            lrsparam.Close()
        End If

        If bValido Then
            lrsparam = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11440))
            If lrsparam.Read Then
                If lrsparam(StringResource.ReadString(11328)) > lic_maqconmod Then
                    bValido = BinaryResource.ReadInt32(9348) <> 0
                    GuardarMotivo(StringResource.ReadString(11533))
                End If
            End If
            lrsparam.Close()
        End If

        If bValido Then
            ' The query text includes disco_num and the value DecodeChunks returns for proc.
            lrsparam = _database.ConsultaBD_DataTableReader(StringResource.ReadString(10974) & disco_num & StringResource.ReadString(10474) & DecodeChunks(proc, StringResource.ReadString(9536)) & StringResource.ReadString(516))
            If lrsparam.Read Then
                ' Val parses leading numeric text, so "12abc" yields 12 and non-numeric text
                ' yields 0 before CInt.
                pulmonActual = CInt(Val(lrsparam(StringResource.ReadString(11079))))
                If pulmonActual > lic_pulmon Then
                    bValido = BinaryResource.ReadInt32(9376) <> 0
                    GuardarMotivo(StringResource.ReadString(11538))
                End If
            End If
            lrsparam.Close()
        End If

        If bValido Then
            ' This check applies once lic_condias days have passed since the installation date.
            ' With lic_condias = 30, it applies from day 30 on. With no parameter row it is 0, so
            ' it applies at once.
            If obtenerF_Instalacion().AddDays(lic_condias) <= Now Then
                ' Both checks below can fire. Each one subtracts a stored offset from its limit,
                ' and the second one overwrites bValido and records its own reason.
                If tbmaq > lic_instalaciones - BinaryResource.ReadInt32(9388) Then
                    bValido = BinaryResource.ReadInt32(9392) <> 0
                    GuardarMotivo(StringResource.ReadString(11543))
                End If
                ' pulmonActual stays 0 when the pulse query found no row, so this check cannot
                ' trip unless the adjusted limit is negative.
                If pulmonActual > lic_maqadicmod - BinaryResource.ReadInt32(9396) Then
                    bValido = BinaryResource.ReadInt32(9400) <> 0
                    GuardarMotivo(StringResource.ReadString(11548))
                End If
            End If
        End If

        ValidateLicense = bValido
    End Function

    ''' <summary>
    ''' Both values are decoded with the same key before being placed in the lookup query. The
    ''' fetched column is then re-encoded with that key and compared with a stored string.
    ''' </summary>
    Public Function LicCompleta() As Boolean
        Dim bLicCompleta As Boolean
        Dim lrs As DataTableReader
        Dim discoNum As String
        Dim procesador As String
        bLicCompleta = BinaryResource.ReadInt32(9404) <> 0
        discoNum = DecodeChunks(disco_num, StringResource.ReadString(8193))
        procesador = DecodeChunks(proc, StringResource.ReadString(8193))
        lrs = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11729) & discoNum & StringResource.ReadString(8450) & procesador & StringResource.ReadString(516))
        If lrs.Read Then
            ' The null test guards the ToString call below.
            If Not IsDBNull(lrs(BinaryResource.ReadInt32(9432))) Then
                ' Substring throws if the column text is shorter than the stored start plus
                ' length.
                If EncodeChunks(lrs(BinaryResource.ReadInt32(9440)).ToString.Substring(BinaryResource.ReadInt32(9444), BinaryResource.ReadInt32(9448)), StringResource.ReadString(8193)) = StringResource.ReadString(4257) Then
                    bLicCompleta = BinaryResource.ReadInt32(9460) <> 0
                End If
            End If
        End If
        lrs.Close()
        LicCompleta = bLicCompleta
    End Function

    ''' <summary>
    ''' A count query for the given table runs only when the program type and the license type both
    ''' match. Otherwise the starting flag is returned unchanged.
    ''' </summary>
    Public Function ComprobarLimiteItems(tabla As String) As Boolean
        Dim bValido As Boolean
        Dim lrslic As DataTableReader
        bValido = BinaryResource.ReadInt32(9464) <> 0
        ' Or evaluates both Contains calls, unlike OrElse, so tipo_programa must not be Nothing.
        If (tipo_programa.Contains(StringResource.ReadString(100)) Or tipo_programa.Contains(StringResource.ReadString(11814))) And ObtenerTipoLic() = CDbl(StringResource.ReadString(4278)) Then
            ' The caller's table name is appended directly to the query text.
            lrslic = _database.ConsultaBD_DataTableReader(StringResource.ReadString(11825) & tabla)
            If lrslic.Read Then
                ' UCase makes the match case-insensitive. A table name matching no Case leaves
                ' bValido at its starting value.
                Select Case UCase(tabla)
                    Case StringResource.ReadString(11902)
                        If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9532) Then
                            bValido = BinaryResource.ReadInt32(9540) <> 0
                        End If
                    Case StringResource.ReadString(11925)
                        ' For two specific program types this table uses a different threshold
                        ' from the ElseIf branch.
                        If tipo_programa = StringResource.ReadString(134) Or tipo_programa = StringResource.ReadString(12033) Then
                            If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9560) Then
                                bValido = BinaryResource.ReadInt32(9568) <> 0
                            End If
                        ElseIf lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9572) Then
                            bValido = BinaryResource.ReadInt32(9580) <> 0
                        End If
                    Case StringResource.ReadString(11944)
                        If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9584) Then
                            bValido = BinaryResource.ReadInt32(9592) <> 0
                        End If
                    Case StringResource.ReadString(11959)
                        If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9596) Then
                            bValido = BinaryResource.ReadInt32(9604) <> 0
                        End If
                    Case StringResource.ReadString(11978)
                        If tipo_programa = StringResource.ReadString(134) Or tipo_programa = StringResource.ReadString(12033) Then
                            If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9624) Then
                                bValido = BinaryResource.ReadInt32(9632) <> 0
                            End If
                        ElseIf lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9636) Then
                            bValido = BinaryResource.ReadInt32(9644) <> 0
                        End If
                    Case StringResource.ReadString(11997)
                        If tipo_programa = StringResource.ReadString(134) Or tipo_programa = StringResource.ReadString(12033) Then
                            If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9664) Then
                                bValido = BinaryResource.ReadInt32(9672) <> 0
                            End If
                        ElseIf lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9676) Then
                            bValido = BinaryResource.ReadInt32(9684) <> 0
                        End If
                    Case StringResource.ReadString(12014)
                        If lrslic(StringResource.ReadString(11328)) >= BinaryResource.ReadInt32(9688) Then
                            bValido = BinaryResource.ReadInt32(9696) <> 0
                        End If
                End Select
            End If
            ' The close stays inside the If because the reader is only opened there.
            lrslic.Close()
        End If
        ComprobarLimiteItems = bValido
    End Function

End Class
