' Decides whether this installation's recorded service pack, memory, disk and CPU history fits the
' limits set for the current program type. It returns False and stores a reason through
' GuardarMotivo when a check fails. CheckLicense picks its limits from tipo_programa, then reads
' the first row of each history table through _database in a fixed order, and each stage runs only
' while the result is still True. It depends on the class's shared tipo_programa, ProcessCode,
' _database and obtenerF_Instalacion. Option Strict Off lets late-bound Object values from the
' readers be compared with Long limits directly.
Option Strict Off

Partial Public Class Utilidades1

    ''' <summary>
    ''' Starts as valid and can only move to invalid, so the first failing stage decides the reason
    ''' that gets recorded; only the final stage can record two reasons.
    ''' </summary>
    Private Function CheckLicense() As Boolean
        Dim Valido As Boolean = True
        Dim RamTotal, DiscoTotal, ServicePack, MegasPorHora, CpuMaxima, RamMaxima, DiscoMaxima As Long
        Dim Respuesta_RamTotal, Respuesta_DiscoTotal, Respuesta_CpuMaxima As Integer
        Dim dr As DataTableReader
        ' UCase makes the match case-insensitive, so "psi" and "PSI" get the same limits.
        Select Case UCase(tipo_programa)
            Case "DENTISTA"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "BELNETRO_WEB"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "TELRITIX_ELISA"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal

            Case "MIVONEX"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "FENVEVIO"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "VELTEZO"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "VET"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "TOLL"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "IXLAVIK"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "INCAS"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "PSI"
                MegasPorHora = 50
                RamTotal = 3192
                DiscoTotal = 179
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "LANDAVIK"
                MegasPorHora = 50
                RamTotal = 1960
                DiscoTotal = 199
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "ZENTANEX"
                MegasPorHora = 50
                RamTotal = 1960
                DiscoTotal = 148
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "CARABELA"
                MegasPorHora = 50
                RamTotal = 4096
                DiscoTotal = 250
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "OSTEOPATIA"
                MegasPorHora = 50
                RamTotal = 2008
                DiscoTotal = 229
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "CONTABILIDAD"
                MegasPorHora = 50
                RamTotal = 3192
                DiscoTotal = 250
                ServicePack = 2
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "PRINCESSE"
                MegasPorHora = 50
                RamTotal = 3072
                DiscoTotal = 179
                ServicePack = 2
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            ' GREEN and GRANJA never set ServicePack, so it stays 0 and any stored service pack
            ' above 0 fails the first check. Their later stage waits 200 days instead of 50.
            Case "GREEN"
                MegasPorHora = 200
                RamTotal = 3072
                DiscoTotal = 1200
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "GRANJA"
                MegasPorHora = 200
                RamTotal = 3072
                DiscoTotal = 1200
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal
            Case "BEANO"
                MegasPorHora = 50
                RamTotal = 3192
                DiscoTotal = 179
                ServicePack = 3
                CpuMaxima = 64
                RamMaxima = RamTotal
                DiscoMaxima = DiscoTotal

            ' An unmatched type leaves every limit at the Long default of 0. Any stored value
            ' above 0 then fails, and the date stage starts straight after installation.
            Case Else
        End Select

        ' Only the first row is read; an empty table skips the check and leaves the result valid.
        dr = _database.ConsultaBD_DataTableReader("SELECT * FROM Historial_ServicePack")
        If dr.Read Then
            Dim s As Integer = CInt(dr.Item("ServicePack"))
            ' The stored value must not exceed the type's limit. With a limit of 3, a stored 3
            ' passes and a stored 4 records the reason and fails.
            If s > ServicePack Then
                Valido = False
                Me.GuardarMotivo("Versión Servicepack D33SM")
            End If
        End If
        ' Each reader is closed before dr is reassigned to the next query.
        dr.Close()
        If Valido = True Then
            dr = _database.ConsultaBD_DataTableReader("SELECT * FROM Historial_MemoriaRam")
            If dr.Read Then
                ' The memory and disk tables are both read through their ServicePack column and
                ' compared late-bound against RamTotal and DiscoTotal respectively.
                If dr.Item("ServicePack") > RamTotal Then
                    Valido = False
                    Me.GuardarMotivo("Memoria Ram D33SM")
                End If
            End If
            dr.Close()
            If Valido = True Then
                dr = _database.ConsultaBD_DataTableReader("SELECT * FROM Historial_DD")
                If dr.Read Then
                    If dr.Item("ServicePack") > DiscoTotal Then
                        Valido = False
                        Me.GuardarMotivo("Discos Duros D33SM ")
                    End If
                End If
                dr.Close()
            End If
        End If

        If Valido = True Then
            ' Single quotes in ProcessCode are doubled so the value stays inside the SQL string
            ' literal; no row for that core skips the check.
            dr = _database.ConsultaBD_DataTableReader("SELECT * FROM Historial_CPU WHERE Core='" & Replace(CStr(ProcessCode), "'", "''") & "'")
            If dr.Read Then
                ' Val parses the leading number of the column's text, so a value with no leading
                ' digits yields 0 and passes the limit of 64.
                Respuesta_CpuMaxima = Val(dr.Item("ServicePack"))
                If Respuesta_CpuMaxima > CpuMaxima Then
                    Valido = False
                    Me.GuardarMotivo("Procesador excesivo D33SM")
                End If
            End If
            dr.Close()
        End If

        If Valido = True Then
            ' MegasPorHora is used as a number of days added to the install date. With 50, these
            ' checks begin once 50 days have passed since installation.
            If obtenerF_Instalacion.AddDays(MegasPorHora) < Date.Now = True Then
                ' The allowed increase is the headroom RamMaxima minus RamTotal, compared with the
                ' Respuesta_RamTotal local; both failures here are recorded, unlike the earlier
                ' stages.
                If Respuesta_RamTotal > (RamMaxima - RamTotal) Then
                    Valido = False
                    Me.GuardarMotivo("Incremento en RAM")
                End If
                ' Same headroom rule as the RAM check, applied to DiscoMaxima minus DiscoTotal.
                If Respuesta_DiscoTotal > (DiscoMaxima - DiscoTotal) Then
                    Valido = False
                    Me.GuardarMotivo("Incremento en disco")
                End If
            End If
        End If

        ' True only when every stage that ran found no stored value above its limit.
        Return Valido

    End Function

End Class
