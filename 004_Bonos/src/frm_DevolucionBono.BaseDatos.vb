' Writes the refund's rows from the voucher's original sale, which both methods look up in ventas
' by invoice number. ProcessRefund calls GuardarDetalleAbono first, with the new credit note
' number, and it inserts one bonos row priced from the form's price box.
' GrabarCabecera_Rectificativa copies the sale header into a new ventas row that points to the
' credit note through IdNumAbo. Both methods use only the first matching sale row and write
' nothing when there is none.
Imports Utilidades

Partial Public Class frm_DevolucionBono
    Inherits System.Windows.Forms.Form

#Region "BASE DE DATOS"
    ''' <summary>
    ''' This method uses the connection passed in, not the form's _database. The copied row keeps
    ''' the sale's IdNumero, with Pase and Identificador set to 0.
    ''' </summary>
    Public Sub GrabarCabecera_Rectificativa(bd As ConexionBD, numAbono As Long, NumFactura As Long)
        'Obtengo los datos del ticket de la venta
        Dim SQL As String = "SELECT * FROM  ventas WHERE IdNumero=" & NumFactura
        Dim tbDatos As DataTableReader = bd.ConsultaBD_DataTableReader(SQL)

        If tbDatos.Read() Then
            'La rectificada
            Dim Cadena As String = "INSERT INTO  ventas (IdEmpresa, IdNumero, Pase, Identificador, NombreCliente " &
                                   ", Localidad, ClienteDNI, FormaPago, FPago" &
                                   ", BaseImp, IvaImp, ImporteFra" &
                                   ", IvaRet, RetImp_Z" &
                                   ", FechaTicket, VentaDesc" &
                                   ", Anulada, IdNumAbo)" &
                                   " VALUES("
            ' Values are appended in the same order as the column list. Text values are quoted,
            ' with any embedded single quotes doubled.
            Cadena = Cadena & Utilidades.EmpresaActual & ", " & NumFactura & ",0, 0,"
            Cadena = Cadena & "'" & Replace(tbDatos("ClipDescrip") & "", "'", "''") & "','" 'Nombre
            Cadena = Cadena & "" & "','" 'Localidad
            Cadena = Cadena & Replace(tbDatos("ClipNIF") & "", "'", "''") & "','" 'DNI
            Cadena = Cadena & Replace(tbDatos("TCobrado") & "", "'", "''") & "','" 'Forma pago
            ' A null payment text becomes cTEXTO_NO_DETALLADO. Null amounts become
            ' cVALOR_NULO_PORDEFECTO, except IvaRet, which becomes cVALOR_NULO_CERO.
            Cadena = Cadena & Replace(IIf(IsDBNull(tbDatos("FPago")), cTEXTO_NO_DETALLADO, tbDatos("FPago")) & "", "'", "''") & "',"
            Cadena = Cadena & IIf(IsDBNull(tbDatos("BaseImp")), cVALOR_NULO_PORDEFECTO, tbDatos("BaseImp")) & "," 'Base
            Cadena = Cadena & IIf(IsDBNull(tbDatos("IvaImp")), cVALOR_NULO_PORDEFECTO, tbDatos("IvaImp")) & "," 'Iva
            Cadena = Cadena & tbDatos("ImporteFra") & "," 'importe

            Cadena = Cadena & IIf(IsDBNull(tbDatos("IvaRet")), cVALOR_NULO_CERO, tbDatos("IvaRet")) & "," 'IvaRet
            Cadena = Cadena & IIf(IsDBNull(tbDatos("RetImp_Z")), cVALOR_NULO_PORDEFECTO, tbDatos("RetImp_Z")) & "," 'importe
            Cadena = Cadena & "'" & Replace(tbDatos("FechaTicket") & "", "'", "''") & "', '" 'Fecha
            Cadena = Cadena & Replace(tbDatos("VentaDesc") & "", "'", "''") & "'," 'Descripcion
            'Anulada, IdNumAbo
            Cadena = Cadena & IIf(Utilidades.Rectificada = True, cTRUE, cFALSE) & ", "
            Cadena = Cadena & "" & numAbono & ")"
            bd.Insert_BD_Local("ventas", Cadena, "", True, "")
        End If
        ' The reader is closed whether or not a sale row was found.
        tbDatos.Close()

    End Sub

    Public Sub GuardarDetalleAbono(numAbono As Long, numfac As Long)
        'Recupero los datos de la venta detallada
        Dim SQL As String = "SELECT * FROM ventas WHERE IdNumero=" + numfac.ToString()
        Dim numAbonos As String = ""
        ' The two label texts are subtracted through implicit numeric conversion, so "10" - "3"
        ' gives 7 sessions left on the voucher.
        Dim sesiones As Integer = CInt(lblNumSesiones.Text - lblSesionesUtil.Text)
        Dim ImporteFra As Double
        Dim TBventas As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)
        If TBventas.Read() Then
            ' An empty price box counts as zero.
            Dim total As Double = IIf(txtPrecio.Text.Length = 0, "0.00", txtPrecio.Text)
            Dim ImpIncluidoIva As Boolean = _sale.ObtenerImpuestoIncluido(_database)
            Dim importeIva As Double = _sale.ObtenerValorImpuesto(ImpIncluidoIva, total, TBventas("porIva"))
            ' When prices include tax, the tax is taken out of the total. If ObtenerValorImpuesto
            ' returns 21 for 121, the stored price is 100.
            If ImpIncluidoIva Then
                total = total - importeIva
            End If
            numAbonos = numAbonos & TBventas("IdServ") & ","

            ' This one net amount is stored as Precio, ImporteFra and PrecServ, while importeIva
            ' goes into cIva.
            ImporteFra = total
            SQL = "INSERT INTO bonos(IdEmpresa,IdNumero,IdFPago,Identificador,IdServ,NumSesion" &
                  ", Precio,IdFactura,FormaPCobro,IvaImp,ImporteFra" &
                    ", PorIva,RecAgen,PorRetenc,Pase,RetImp_Z" &
                  ", FPago,FechaFra" &
                 ", Rectificada, TBase_Rectif, TIva_Rectif, TFactura_Rectif,	AgenRecibo" &
                 ", CantServ,PrecServ,cIva,Servidos, Servido" &
                    ", NombreCatel, NumCatel " &
               " ) VALUES(" & EmpresaActual & ",0," & TBventas("IdNumFPago") & ",0,"
            SQL &= TBventas("IdServ") & "," & sesiones & "," & ImporteFra & "," & TBventas("IdNumero") 'Precio
            SQL &= "," & CInt(TBventas("IdFPago")) & "," & TBventas("IvaImp") & "," & ImporteFra 'Iva Imp
            SQL &= "," & TBventas("PorIva") & "," & TBventas("RecAgen") & "," & TBventas("PorRetenc") &
                   "," & TBventas("Pase") & "," & TBventas("RetImp_Z")
            SQL &= ",'" & Replace(TBventas("FPago") & "", "'", "''") & "','" & Replace(TBventas("FechaFra") & "", "'", "''")
            ' The row is marked not rectified, and its three rectification totals are zero.
            SQL &= "'," & cFALSE & ", 0, 0, 0, ''"
            'CantServ, PvpServ, Iva
            SQL &= "," & TBventas("CantServ") & "," & ImporteFra & "," & importeIva
            SQL &= ", 0, ''"
            SQL &= ", '" & Replace(TBventas("NombreCatel") & "", "'", "''") & "', " & TBventas("NumCatel")
            SQL &= ")"

            ' The insert passes the store and migration flag that CargarDatosMigracion set when
            ' the form loaded.
            _database.Insert_BD_Local("bonos", SQL, _tienda, _migracion, "")

        End If
        ' As in the header method, the reader is closed even when no sale matched.
        TBventas.Close()
    End Sub

#End Region

End Class
