' Copies the detail rows of an invoice modification into new local rows, refreshes the totals on a
' credit-note header, and looks up the latest modification or return linked to an invoice.
' Guardar_Detalle_Modificacion reads rows from detalle_modificaciones_fac and inserts a copy of
' each, with a fresh GUID, the current date and the real invoice number. The numeric fields are
' negated when the copy records a deletion. EscaparTextoSQL prepares text values for the SQL
' strings built here, and the two lookup functions return zero when no row matches.
Imports System.Data.OleDb
Imports System.Object
Imports Caja.ClaseCrucesConfTicket

Partial Public Class Venta
    ''' <summary>
    ''' Función que guarda en modo local los datos de una modificación concreta
    ''' </summary>
    Public Sub Guardar_Detalle_Modificacion(ByVal bd As Utilidades.ConexionBD, ByVal NumFactura As Long, _
                                            Optional codigo As Long = -1, Optional tipo_item As String = "", _
                                            Optional codEmp As Long = -1, Optional linea As Integer = -1, _
                                            Optional numabono As Long = -1, Optional facturaReal As Long = 0, _
                                            Optional borrando As Boolean = False)
        Dim consulta As String
        consulta = "SELECT * FROM detalle_modificaciones_fac WHERE numfactura = " & NumFactura
        ' The item filter applies only when codigo exceeds Constantes.Cero, so with the default
        ' codigo every detail row of the invoice is copied.
        If codigo > Constantes.Cero Then consulta &= " AND codigo = " & codigo & " AND tipo_item = '" & EscaparTextoSQL(tipo_item) _
                                                      & "' AND codEmp = " & codEmp & " AND linea = " & linea
        ' The reader stays open while each insert runs through the same connection, and it is
        ' closed only after the loop.
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        While tabla.Read
            Dim negativo As Integer = Constantes.Uno
            ' When borrando is set, codigo, cantidad, importe and precio are multiplied by
            ' Constantes.CeroMenosUno instead of Constantes.Uno, so the copy records the deletion
            ' of the original amounts.
            If borrando Then negativo = Constantes.CeroMenosUno
            consulta = "INSERT INTO detalle_modificaciones_fac (GUID, NumFactura, Fecha_modificacion, Codigo, Referencia, " & _
                            "Nombre, Tipo_item, Cantidad, Cantidad_modificada, Importe, Importe_modificado, Precio, Precio_modificado, Devuelto, " & _
                            "Recibido, Paciente, Alergias, Bono_estuche, Kilometraje, aprovechamiento, " & _
                            "estado, CodEmp, Linea, NomEmp, NumAbono, vendedor, impreso_factura) "
            ' Rows are read under NumFactura but written under facturaReal, which defaults to 0.
            ' Each quantity, amount and price fills both its original and its modified column. A
            ' devuelto or recibido equal to Constantes.CeroMenosUno is stored as Constantes.Uno,
            ' and any other value as Constantes.Cero.
            consulta &= "VALUES ('" & Utilidades.CrearGUID & "', " & facturaReal & ", '" & _
                FechaBD(Date.Now) & "', " & tabla("codigo") * negativo & ", '" & EscaparTextoSQL(tabla("referencia")) & "', '" & EscaparTextoSQL(tabla("nombre")) & _
                    "', '" & EscaparTextoSQL(tabla("tipo_item")) & "', " & tabla("cantidad") * negativo & ", " & tabla("cantidad") * negativo & ", " & _
                    tabla("importe") * negativo & ", " & tabla("importe") * negativo & ", " & tabla("precio") * negativo & ", " & tabla("precio") * negativo & ", " & _
                    IIf(tabla("devuelto") = Constantes.CeroMenosUno, Constantes.Uno, Constantes.Cero) & ", " & _
                    IIf(tabla("recibido") = Constantes.CeroMenosUno, Constantes.Uno, Constantes.Cero) & ", " & _
                    IIf(IsDBNull(tabla("paciente")), Constantes.Null, tabla("paciente")) & ", '" & _
                    EscaparTextoSQL(tabla("alergias")) & "', '" & EscaparTextoSQL(tabla("bono_estuche")) & "', '" & _
                    EscaparTextoSQL(tabla("kilometraje")) & "', '" & EscaparTextoSQL(tabla("aprovechamiento")) & "', '" & _
                    EscaparTextoSQL(tabla("estado")) & "', " & tabla("codemp") & ", " & _
                    tabla("linea") & ", '" & EscaparTextoSQL(tabla("nomemp")) & "', " & numabono & ", '" & EscaparTextoSQL(tabla("vendedor")) & "', " & Constantes.False & ")"
            ' The source row's guid is passed along with the new statement, while the inserted row
            ' carries the newly created GUID.
            bd.Insert_BD_Local(Tablas.detaMod, consulta, tabla("guid"))
        End While
        tabla.Close()
    End Sub

    Private Function EscaparTextoSQL(ByVal valor As Object) As String
        ' Nothing and DBNull both become an empty string, so missing text columns are written as
        ' '' rather than NULL.
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        ' Doubling single quotes keeps the value inside its SQL literal, for example it's becomes
        ' it''s.
        Return CStr(valor).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Función que modifica los totales de la cabecera de la modificación con los totales de la factura EN LOCAL.
    ''' </summary>
    ''' <param name="bd">Conexión con la base de datos.</param>
    ''' <param name="numAbono">Factura que se quiere modificar.</param>
    Public Sub ModificarTotalesCabeceraAbono(ByVal bd As Utilidades.ConexionBD, ByVal numAbono As Long)
        Dim consulta As String = "SELECT * FROM cabecera_abonos WHERE numfactura = " & numAbono
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' If no header row exists for numAbono, nothing is updated.
        If tabla.Read Then
            Dim importe As Double = Constantes.Cero
            Dim base As Double = Constantes.Cero
            ' A null IMPORTE or BASE counts as zero in the new totals.
            If IsDBNull(tabla("IMPORTE")) = Constantes.False Then importe = tabla("IMPORTE")
            If IsDBNull(tabla("BASE")) = Constantes.False Then base = tabla("BASE")
            ' With the flag set, IMPORTE 100 and BASE 21 are written back as IMPORTE 121 and BASE
            ' 21.
            If ClaseCrucesConfTicket.SumarImporteYBase = Constantes.True Then
                importe += base
            End If
            Dim sentencia As String = ""
            ' A null CUOTA is replaced by Constantes.Cero, and the numbers are concatenated with
            ' their default string conversion.
            sentencia = "IMPORTE = " & importe & ", BASE = " & base & ", CUOTA = " & _
                IIf(IsDBNull(tabla("CUOTA")) = Constantes.False, tabla("CUOTA"), Constantes.Cero)
            bd.Update_BD_Local(Tablas.cabeceraAbonos, sentencia, condicion:="numfactura = " & numAbono)
        End If
        tabla.Close()
    End Sub

    ''' <summary>
    ''' precio is assigned only when a row is found, so the caller's value is kept when the function
    ''' returns zero.
    ''' </summary>
    Public Function ObtenerNumUltimaModificacion(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long, ByRef precio As Double) As Long
        Dim modificacion As Long = Constantes.Cero
        Dim consulta As String = Cadenas.consultaUltimaModif1 & numFactura & Cadenas.consultaUltimaModif2
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If tabla.Read() Then
            modificacion = tabla(Campos.numFacMod)
            precio = tabla(Campos.precioFM)
        End If
        tabla.Close()
        Return modificacion
    End Function

    ''' <summary>
    ''' This works like ObtenerNumUltimaModificacion but uses the return query. A zero result means
    ''' no return was found, and in that case precio is left unchanged.
    ''' </summary>
    Public Function ObtenerNumDevolucion(ByVal bd As Utilidades.ConexionBD, ByVal numFactura As Long, ByRef precio As Double) As Long
        Dim devolucion As Long = Constantes.Cero
        Dim consulta As String = Cadenas.consultaDevolucion1 & numFactura & Cadenas.consultaDevolucion2
        Dim tabla As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If tabla.Read() Then
            devolucion = tabla(Campos.numFacMod)
            precio = tabla(Campos.precioFM)
        End If
        tabla.Close()
        Return devolucion
    End Function
End Class
