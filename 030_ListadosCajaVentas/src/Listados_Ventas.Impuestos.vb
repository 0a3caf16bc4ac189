' Builds the sales-by-tax report and a cash-count surplus figure. It first empties
' LISTADO_VENTASXIMPUESTOS, lets the TPV listing class fill the period up to the migration date,
' and loads the table into a DataTable through an OleDb adapter. It then reads sale lines from bd
' in up to four passes, splits each line into base, tax and total, and inserts all new rows with
' one adapter update. Next it sums returns, account credits, change, vouchers, deposits and
' payments for the range and writes the net cash into SOBRANTE_ARQUEO. Parameterised SQL is built
' by concatenation, so store values go through TextoSql or ListaSql before being embedded.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Utilidades

Partial Public Class Listados_Ventas
    ''' <summary>
    ''' The order of steps matters: the report table is cleared before the adapter loads it, and the
    ''' sale rows are inserted before the cash-count figures are written. The method reads sales
    ''' through bd and writes report tables through bdInformes and conexionInformes.
    ''' </summary>
    Private Sub CrearListadoVentasXImpuestos()
        Dim Sql As String = ""
        Dim numRegistros As Integer
        ' Clearing first makes each run rebuild the listing from scratch instead of adding to the
        ' previous run's rows.
        numRegistros = bdInformes.GrabacionBD("Delete from LISTADO_VENTASXIMPUESTOS")
        If HaMigrado Then
            ' The older TPV class runs only when the requested range starts on or before the
            ' migration date. It receives the same report connection and the same range and store.
            If Desde <= fechaMigracion Then
                'Llamar migracion
                Dim oListados_Ventas_Tpv As New Listados_Caja_Ventas_Tpv.Listados_Ventas(conexion, conexionInformes, idiomaTrad, tipo_Programa, migracion, Desde, Hasta, List_Completo, tiendaSel, "", -1, -1, "", False, -1)
                ' continuar decides whether the older class builds its part. If it is False that
                ' class adds nothing and only the current sales data is listed.
                If oListados_Ventas_Tpv.continuar Then oListados_Ventas_Tpv.CrearListadoVentasXImpuestos()
            End If
        End If
        Dim dtDatos As New DataTable
        ' Fill runs after the migration step, so any rows already in the table are loaded as
        ' Unchanged and Update does not insert them again. Only rows added below are inserted.
        Dim da As New OleDbDataAdapter("select * from LISTADO_VENTASXIMPUESTOS", conexionInformes)
        Dim cb As New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names parameters after the table's columns. Update needs this
        ' InsertCommand for the rows added with NewRow.
        da.InsertCommand = cb.GetInsertCommand(True)
        da.Fill(dtDatos)
        Dim dr As DataRow
        ' First pass: sale lines with a nonzero amount or quantity in the date range, joined to
        ' store, clerk and service, with summed deposit money for the line's barcode. Lines whose
        ' deposit code equals the points deposit code are left out. IVA comes back as text such as
        ' "21%", and 21 is used when the service has no tax type.
        Sql = "select LINEA_VENTA.WEB, EMP_NOMBRE, ESPACIO='', DEPENDIENTA.COD_DEPENDIENTA, CODBARRAS, DES_SERV as CONCEPTO, " _
            & " CANTIDAD, IMPORTE_VENTA, SUM(CONTROL_CONSUMO_DINERO.DINERO) as IMPORTE_DEPOSITO, " _
            & " Ltrim(str((isnull(TIPO_IMPUESTO.VALOR,'21')))) + '%' as IVA, Id" _
            & " from LINEA_VENTA LEFT JOIN CONTROL_CONSUMO_DINERO on LINEA_VENTA.CODBARRAS=CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO, DEPENDIENTA, EMPRESA, SERVICIO LEFT JOIN" _
         & " TIPO_IMPUESTO ON SERVICIO.TIPO_IMPUESTO=TIPO_IMPUESTO.CODIGO" _
         & " where (IMPORTE_VENTA <> 0 or CANTIDAD <> 0) and (FECHA_VENTA_REAL between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') " _
         & " AND (LINEA_VENTA.WEB=EMPRESA.COD) AND (DEPENDIENTA.COD_DEPENDIENTA=LINEA_VENTA.COD_DEPENDIENTA)" _
         & " AND ((LINEA_VENTA.COD_SERV=SERVICIO.COD and TIPO_SERV_SERV=CODTIPO_SERV and LINEA_VENTA.TALLA_SERV=SERVICIO.TALLA) " _
         & " and (CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO Is Null OR CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO <> " & "dbo.concatenar_alfanumerico_deposito(" & DEPOSITO_PUNTOS & ")))"
        ' A store selection matches either the store code or the company name, with quotes escaped
        ' by TextoSql.
        If tiendaSel <> "" Then Sql = Sql & " AND (LINEA_VENTA.WEB='" & TextoSql(tiendaSel) & "' or EMPRESA.NOMBRE='" & TextoSql(tiendaSel) & "')"
        Dim dr1 As DataTableReader = bd.ConsultaBD_DataTableReader(Sql)
        While dr1.Read
            ' Dtoporcentaje is the deposit amount subtracted from the sale. CadImporte is the same
            ' IMPORTE_VENTA, so the formula reduces to the deposit itself. Example: sale 50,
            ' deposit 10 gives 50*10/50 = 10. A sale of zero or less, or no positive deposit,
            ' leaves it at 0.
            Dim ImporteDeposito As Double = 0
            Dim Dtoporcentaje As Double = 0
            If Not IsDBNull(dr1("IMPORTE_DEPOSITO")) Then
                ImporteDeposito = dr1("IMPORTE_DEPOSITO")
                If ImporteDeposito > 0 Then
                    Dim CadImporte As Double = dr1("IMPORTE_VENTA")
                    If CadImporte > 0 Then
                        Dtoporcentaje = dr1("IMPORTE_VENTA") * ImporteDeposito / CadImporte
                    End If
                End If
            End If
            ' Lines with TIPO_CONSUMO "D" and ID 2 add no row. VB's And evaluates both operands.
            If dr1("TIPO_CONSUMO") = "D" And dr1("ID") = 2 Then
                Continue While
            Else
                dr = dtDatos.NewRow
                ' LOCAL is filled only in migration mode. Otherwise it keeps the table's default.
                If migracion Then dr("LOCAL") = "Local " & tiendaSel
                dr("EMPRESA") = Emp_Nombre
                dr("ESPACIO") = espacio
                dr("DESDE") = Desde
                dr("HASTA") = Hasta
                dr("COD_DEPENDIENTA") = dr1("COD_DEPENDIENTA")
                ' CONCEPTO holds only the bracketed rate, for example "[21%] ", so the report
                ' groups amounts by tax rate.
                dr("CONCEPTO") = "[" & dr1("IVA") & "] "
                Dim Imp As Double = dr1("IMPORTE_VENTA") - Dtoporcentaje
                ' With prices including tax, the net amount is the total and the base is taken out
                ' of it. Example: Imp 121 at 21% gives base 121/1.21 = 100 and tax 121 - 100 = 21.
                If impuestoincluido Then
                    dr("IMPORTE_LINEA") = Imp
                    dr("BASE_IMPONIBLE") = Imp / (1 + (dr1("IVA") / 100))
                    dr("IMPUESTO_LINEA") = dr("IMPORTE_LINEA") - dr("BASE_IMPONIBLE")
                Else
                    ' With prices excluding tax and a deposit deducted, tax is added on top.
                    ' Example: Imp 40 at 21% gives base 40, tax 8.4 and total 48.4.
                    If Dtoporcentaje > 0 Then
                        dr("BASE_IMPONIBLE") = Imp
                        dr("IMPUESTO_LINEA") = Imp * (dr1("IVA") / 100)
                        dr("IMPORTE_LINEA") = dr("BASE_IMPONIBLE") + dr("IMPUESTO_LINEA")
                    Else
                        ' With no deduction, Imp equals IMPORTE_VENTA, and the summed deposit
                        ' column is stored as the tax with the total being their sum.
                        dr("BASE_IMPONIBLE") = Imp
                        dr("IMPUESTO_LINEA") = dr1("IMPORTE_DEPOSITO")
                        dr("IMPORTE_LINEA") = dr("BASE_IMPONIBLE") + dr("IMPUESTO_LINEA")
                    End If
                End If
                dtDatos.Rows.Add(dr)
            End If
        End While
        ' Second pass: the same selection and arithmetic as the first, except it leaves out lines
        ' whose deposit code equals the credit (abonos) deposit code.
        Sql = "select LINEA_VENTA.WEB, EMP_NOMBRE, ESPACIO='', DEPENDIENTA.COD_DEPENDIENTA, CODBARRAS, DES_SERV as CONCEPTO, " _
            & " CANTIDAD, IMPORTE_VENTA, SUM(CONTROL_CONSUMO_DINERO.DINERO) as IMPORTE_DEPOSITO, " _
            & " Ltrim(str((isnull(TIPO_IMPUESTO.VALOR,'21')))) + '%' as IVA, Id" _
            & " from LINEA_VENTA LEFT JOIN CONTROL_CONSUMO_DINERO on LINEA_VENTA.CODBARRAS=CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO, DEPENDIENTA, EMPRESA, SERVICIO LEFT JOIN" _
         & " TIPO_IMPUESTO ON SERVICIO.TIPO_IMPUESTO=TIPO_IMPUESTO.CODIGO" _
         & " where (IMPORTE_VENTA <> 0 or CANTIDAD <> 0) and (FECHA_VENTA_REAL between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') " _
         & " AND (LINEA_VENTA.WEB=EMPRESA.COD) AND (DEPENDIENTA.COD_DEPENDIENTA=LINEA_VENTA.COD_DEPENDIENTA)" _
         & " AND ((LINEA_VENTA.COD_SERV=SERVICIO.COD and TIPO_SERV_SERV=CODTIPO_SERV and LINEA_VENTA.TALLA_SERV=SERVICIO.TALLA) " _
         & " and (CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO Is Null OR CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO <> " & "dbo.concatenar_alfanumerico_deposito(" & DEPOSITO_ABONOS & ")))"
        If tiendaSel <> "" Then Sql = Sql & " AND (LINEA_VENTA.WEB='" & TextoSql(tiendaSel) & "' or EMPRESA.NOMBRE='" & TextoSql(tiendaSel) & "')"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        While dr1.Read
            Dim ImporteDeposito As Double = 0
            Dim Dtoporcentaje As Double = 0
            If Not IsDBNull(dr1("IMPORTE_DEPOSITO")) Then
                ImporteDeposito = dr1("IMPORTE_DEPOSITO")
                If ImporteDeposito > 0 Then
                    Dim CadImporte As Double = dr1("IMPORTE_VENTA")
                    If CadImporte > 0 Then
                        Dtoporcentaje = dr1("IMPORTE_VENTA") * ImporteDeposito / CadImporte
                    End If
                End If
            End If
            If dr1("TIPO_CONSUMO") = "D" And dr1("ID") = 2 Then
                Continue While
            Else
                dr = dtDatos.NewRow
                If migracion Then dr("LOCAL") = "Local " & tiendaSel
                dr("EMPRESA") = Emp_Nombre
                dr("ESPACIO") = espacio
                dr("DESDE") = Desde
                dr("HASTA") = Hasta
                dr("COD_DEPENDIENTA") = dr1("COD_DEPENDIENTA")
                dr("CONCEPTO") = "[" & dr1("IVA") & "] "
                ' Same net-amount rule as the first pass. Example: sale 50, deposit 10 gives Imp
                ' 40.
                Dim Imp As Double = dr1("IMPORTE_VENTA") - Dtoporcentaje
                If impuestoincluido Then
                    dr("IMPORTE_LINEA") = Imp
                    dr("BASE_IMPONIBLE") = Imp / (1 + (dr1("IVA") / 100))
                    dr("IMPUESTO_LINEA") = dr("IMPORTE_LINEA") - dr("BASE_IMPONIBLE")
                Else
                    If Dtoporcentaje > 0 Then
                        dr("BASE_IMPONIBLE") = Imp
                        dr("IMPUESTO_LINEA") = Imp * (dr1("IVA") / 100)
                        dr("IMPORTE_LINEA") = dr("BASE_IMPONIBLE") + dr("IMPUESTO_LINEA")
                    Else
                        dr("BASE_IMPONIBLE") = Imp
                        dr("IMPUESTO_LINEA") = dr1("IMPORTE_DEPOSITO")
                        dr("IMPORTE_LINEA") = dr("BASE_IMPONIBLE") + dr("IMPUESTO_LINEA")
                    End If
                End If
                dtDatos.Rows.Add(dr)
            End If
        End While
        ' Third pass: only lines with no deposit row at all and whose service type is not 'D'. No
        ' Id column is selected here.
        Sql = "select LINEA_VENTA.WEB, EMP_NOMBRE, ESPACIO='', DEPENDIENTA.COD_DEPENDIENTA, CODBARRAS, DES_SERV as CONCEPTO, " _
            & " CANTIDAD, IMPORTE_VENTA, SUM(CONTROL_CONSUMO_DINERO.DINERO) as IMPORTE_DEPOSITO, " _
            & " Ltrim(str((isnull(TIPO_IMPUESTO.VALOR,'21')))) + '%' as IVA" _
            & " from LINEA_VENTA LEFT JOIN CONTROL_CONSUMO_DINERO on LINEA_VENTA.CODBARRAS=CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO, DEPENDIENTA, EMPRESA, SERVICIO LEFT JOIN" _
         & " TIPO_IMPUESTO ON SERVICIO.TIPO_IMPUESTO=TIPO_IMPUESTO.CODIGO" _
         & " where (IMPORTE_VENTA <> 0 or CANTIDAD <> 0) and (FECHA_VENTA_REAL between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') " _
         & " AND (LINEA_VENTA.WEB=EMPRESA.COD) AND (DEPENDIENTA.COD_DEPENDIENTA=LINEA_VENTA.COD_DEPENDIENTA)" _
         & " AND ((LINEA_VENTA.COD_SERV=SERVICIO.COD and TIPO_SERV_SERV=CODTIPO_SERV and LINEA_VENTA.TALLA_SERV=SERVICIO.TALLA) and " _
         & " (CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO Is Null) AND " _
         & " (TIPO_SERV_SERV not in ('D')))"
        If tiendaSel <> "" Then Sql = Sql & " AND (LINEA_VENTA.WEB='" & TextoSql(tiendaSel) & "' or EMPRESA.NOMBRE='" & TextoSql(tiendaSel) & "')"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        While dr1.Read
            If dr1("TIPO_CONSUMO") = "D" And dr1("ID") = 2 Then
            Else
                dr = dtDatos.NewRow
                ' A null IND_CONSUMO is treated as "N", which takes the sign from the sale amount
                ' below.
                Dim Ind_Consumo As String = IIf(IsDBNull(dr1("IND_CONSUMO")), "N", dr1("IND_CONSUMO"))
                If migracion Then dr("LOCAL") = "Local " & tiendaSel
                dr("EMPRESA") = Emp_Nombre
                dr("ESPACIO") = espacio
                dr("DESDE") = Desde
                dr("HASTA") = Hasta
                dr("COD_DEPENDIENTA") = dr1("COD_DEPENDIENTA")
                dr("CONCEPTO") = "[" & dr1("IVA") & "] "
                ' Amounts are taken as absolute values and the sign is set by the branch, so base,
                ' tax and total always share one sign. The filter keeps only lines without a
                ' deposit row, so IMPORTE_DEPOSITO is null there and iDeposito normally stays 0.
                Dim iImporte As Double = Math.Abs(dr1("IMPORTE_VENTA"))
                Dim iDeposito As Double = 0
                If Not IsDBNull(dr1("IMPORTE_DEPOSITO")) Then iDeposito = Math.Abs(dr1("IMPORTE_DEPOSITO"))
                If impuestoincluido Then
                    ' Tax included: a positive "N" sale stays positive and the deposit is carved
                    ' out of it as tax. A negative sale, or any non-"N" indicator, is made
                    ' negative. Example: -30 with deposit 5 gives total -30, base -25, tax -5.
                    If Ind_Consumo = "N" Then
                        If dr1("IMPORTE_VENTA") > 0 Then
                            dr("IMPORTE_LINEA") = iImporte
                            dr("BASE_IMPONIBLE") = iImporte - iDeposito
                            dr("IMPUESTO_LINEA") = iDeposito
                        Else
                            dr("IMPORTE_LINEA") = -iImporte
                            dr("BASE_IMPONIBLE") = -iImporte + iDeposito
                            dr("IMPUESTO_LINEA") = -iDeposito
                        End If
                    Else
                        dr("IMPORTE_LINEA") = -iImporte
                        dr("BASE_IMPONIBLE") = -iImporte + iDeposito
                        dr("IMPUESTO_LINEA") = -iDeposito
                    End If
                Else
                    ' Tax excluded: the deposit is added on top of the amount. Example: sale 30,
                    ' deposit 5 gives base 30, tax 5, total 35, or all three negated for refunds
                    ' and non-"N" lines.
                    If Ind_Consumo = "N" Then
                        If dr1("IMPORTE_VENTA") > 0 Then
                            dr("BASE_IMPONIBLE") = iImporte
                            dr("IMPUESTO_LINEA") = iDeposito
                            dr("IMPORTE_LINEA") = iImporte + iDeposito
                        Else
                            dr("BASE_IMPONIBLE") = -iImporte
                            dr("IMPUESTO_LINEA") = -iDeposito
                            dr("IMPORTE_LINEA") = -iImporte - iDeposito
                        End If
                    Else
                        dr("BASE_IMPONIBLE") = -iImporte
                        dr("IMPUESTO_LINEA") = -iDeposito
                        dr("IMPORTE_LINEA") = -iImporte - iDeposito
                    End If
                End If
                dtDatos.Rows.Add(dr)
            End If
        End While
        'vales, abonos y descuentos
        Dim ValesenEfectivo As Double = 0
        ' Both totals cover the same range and store and are subtracted from the cash surplus
        ' further down. The fourth argument is passed as -1.
        ValesenEfectivo = ObtenerTotalCobrosValesDescuento(bd, Desde, Hasta, -1, tiendaSel)
        Dim EntradasEfectivoDep As Double = 0
        EntradasEfectivoDep = ObtenerTotalConsumoDineroDeposito(bd, Desde, Hasta, -1, tiendaSel)
        ' Only the complete listing adds the fourth pass.
        If List_Completo Then
            ' Fourth pass: an inner join keeps only lines whose deposit code equals the credit
            ' deposit code, so it lists exactly what the second pass left out. Each deposit row
            ' gives its own row here, because DINERO is not summed.
            Sql = "select LINEA_VENTA.WEB, EMP_NOMBRE, ESPACIO='', DEPENDIENTA.COD_DEPENDIENTA, CODBARRAS, DES_SERV as CONCEPTO, " _
                & " CANTIDAD, IMPORTE_VENTA, CONTROL_CONSUMO_DINERO.DINERO as IMPORTE_DEPOSITO, " _
                & " Ltrim(str((isnull(TIPO_IMPUESTO.VALOR,'21')))) + '%' as IVA" _
                & " from LINEA_VENTA  JOIN CONTROL_CONSUMO_DINERO on LINEA_VENTA.CODBARRAS=CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO, DEPENDIENTA, EMPRESA, SERVICIO LEFT JOIN" _
             & " TIPO_IMPUESTO ON SERVICIO.TIPO_IMPUESTO=TIPO_IMPUESTO.CODIGO" _
             & " where (IMPORTE_VENTA <> 0 or CANTIDAD <> 0) and (FECHA_VENTA_REAL between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') " _
             & " AND (LINEA_VENTA.WEB=EMPRESA.COD) AND (DEPENDIENTA.COD_DEPENDIENTA=LINEA_VENTA.COD_DEPENDIENTA)" _
             & " AND ((LINEA_VENTA.COD_SERV=SERVICIO.COD and LINEA_VENTA.CODTIPO_SERV=SERVICIO.TIPO_SERV_SERV  and LINEA_VENTA.TALLA_SERV=SERVICIO.TALLA) " _
             & " and (CONTROL_CONSUMO_DINERO.COD_ALFANUMERICO = dbo.concatenar_alfanumerico_deposito(" & DEPOSITO_ABONOS & ")))"
            If tiendaSel <> "" Then Sql = Sql & " AND (LINEA_VENTA.WEB='" & TextoSql(tiendaSel) & "' or EMPRESA.NOMBRE='" & TextoSql(tiendaSel) & "')"
            dr1 = bd.ConsultaBD_DataTableReader(Sql)
            While dr1.Read
                If dr1("TIPO_CONSUMO") = "D" And dr1("ID") = 2 Then
                Else
                    dr = dtDatos.NewRow
                    If migracion Then dr("LOCAL") = "Local " & tiendaSel
                    dr("EMPRESA") = Emp_Nombre
                    dr("ESPACIO") = espacio
                    dr("DESDE") = Desde
                    dr("HASTA") = Hasta
                    dr("COD_DEPENDIENTA") = dr1("COD_DEPENDIENTA")
                    dr("CONCEPTO") = "[" & dr1("IVA") & "] "
                    ' These rows are always split as if tax were included, whatever
                    ' impuestoincluido says. Example: 60.5 at 21% gives base 50 and tax 10.5.
                    Dim iImp As Double = dr1("IMPORTE_VENTA")
                    dr("IMPORTE_LINEA") = iImp
                    dr("BASE_IMPONIBLE") = iImp / (1 + (dr1("IVA") / 100))
                    dr("IMPUESTO_LINEA") = dr("IMPORTE_LINEA") - dr("BASE_IMPONIBLE")
                    dtDatos.Rows.Add(dr)
                End If
            End While
        End If
        ' One Update sends every row added by the passes above as an INSERT through the generated
        ' command.
        Dim nRes As Integer = da.Update(dtDatos)
        'Arqueo
        Dim SalidasDevol As Double = 0
        Dim EntradasDevol As Double = 0
        Dim SalidasAbonosCta As Double = 0
        Dim EntradasAbonosCta As Double = 0
        Dim SalidasCambio As Double = 0
        Dim EntradaCambio As Double = 0
        ' The daily cash-count total is read only when the range is a single day. For longer
        ' ranges EntradaCambio stays 0.
        If Desde = Hasta Then
            Sql = "select Sum(IMPORTE) as IMPORTE from Arqueos_Diarios where Fecha= '" & Format(Desde, formatoFecha) & "'"
            If tiendaSel <> "" Then Sql = Sql & " and Web='" & TextoSql(tiendaSel) & "'"
            dr1 = bd.ConsultaBD_DataTableReader(Sql)
            If dr1.Read Then
                EntradaCambio = IIf(IsDBNull(dr1("IMPORTE")), 0, dr1("IMPORTE"))
            End If
        End If
        'devoluciones
        Sql = "select SUM(LINEA_VENTA.IMPORTE_VENTA) as Devol " _
            & " from LINEA_VENTA, cabecera_documento" _
            & " where (idcuenta=iddoc_venta)" _
            & " and (LINEA_VENTA.COD_SERV=7110 and LINEA_VENTA.CODTIPO_SERV=19 AND LINEA_VENTA.TALLA_SERV=0) and (FECHA_VENTA_REAL between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "')" _
            & " AND ((SELECT SUM(FORMAS_PAGO.IMPORTE)" _
            & " FROM FORMAS_PAGO" _
            & " WHERE cabecera_documento.IDDOC_VENTA = FORMAS_PAGO.IDDOC_venta and FORMAS_PAGO.ID_TIPO_FORMA_PAGO=1)<> CABECERA_DOCUMENTO.IMPORTE_VENTA)"
        ' The returns query above sums sale lines of one fixed service code, type and size in the
        ' range. It keeps only documents whose type-1 payments do not add up to the document
        ' total. The store filter matches the store code or a company code from the comma list
        ' built by ListaSql.
        If tiendaSel <> "" Then Sql = Sql & " AND (LINEA_VENTA.WEB='" & TextoSql(tiendaSel) & "' or LINEA_VENTA.emp_cod IN (" & ListaSql(tiendaSel) & "))"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        If dr1.Read Then
            ' A SUM over no rows returns NULL, so DBNull is mapped to 0 here and in the later
            ' totals.
            SalidasDevol = IIf(IsDBNull(dr1("Devol")), 0, dr1("Devol"))
        End If
        ' Type-1 payments with sign 'S' on documents with an account id, in the payment date
        ' range.
        Sql = "select SUM(FORMAS_PAGO.IMPORTE)  as Importe" _
 & " from formas_pago ,cabecera_documento" _
 & " where  (formas_pago.iddoc_venta= cabecera_documento.iddoc_venta  and formas_pago.FECHA between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') and " _
 & " (ID_TIPO_FORMA_PAGO in (1) and SIGNO='S' and idcuenta>0)"
        ' Here the store is matched against the first two characters of the document's till
        ' number, using the ListaSql list.
        If tiendaSel <> "" Then Sql = Sql & " and (substring(CABECERA_DOCUMENTO.num_caja,1,2) in (" & ListaSql(tiendaSel) & "))"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        If dr1.Read Then
            EntradasDevol = IIf(IsDBNull(dr1("Importe")), 0, dr1("Importe"))
        End If
        'Abonos a cta
        Sql = "select SUM(FORMAS_PAGO.IMPORTE)  as Importe" _
            & " from formas_pago ,cabecera_documento" _
            & " where  (formas_pago.iddoc_venta= cabecera_documento.iddoc_venta  and formas_pago.FECHA between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "') and " _
            & " (ID_TIPO_FORMA_PAGO in (1) and SIGNO='D' and idcuenta>0) and CABECERA_DOCUMENTO.importe_ventA<0 "
        ' Account credits are type-1 payments with sign 'D' on documents with a negative total,
        ' filtered by the document's store code.
        If tiendaSel <> "" Then Sql = Sql & " and (CABECERA_DOCUMENTO.WEB='" & TextoSql(tiendaSel) & "')"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        If dr1.Read Then
            SalidasAbonosCta = IIf(IsDBNull(dr1("Importe")), 0, dr1("Importe"))
        End If
        ' The currency-exchange total, like the daily cash count, is read only for a single-day
        ' range.
        If Desde = Hasta Then
            Sql = "select Sum(CAMBIO_euros) as Importe from Arqueos_diarios_CambioDivisas where Fecha= '" & Format(Desde, formatoFecha) & "'"
            If tiendaSel <> "" Then Sql = Sql & " and Web='" & TextoSql(tiendaSel) & "'"
            dr1 = bd.ConsultaBD_DataTableReader(Sql)
            If dr1.Read Then
                EntradasAbonosCta = IIf(IsDBNull(dr1("Importe")), 0, dr1("Importe"))
            End If
        End If
        Dim EntradasCaja As Double = 0
        ' EntradasCaja sums every payment of every type in the range, and the other figures are
        ' offset against it.
        Sql = "select SUM(FORMAS_PAGO.IMPORTE)  as EntradasCaja" _
            & " from formas_pago ,cabecera_documento" _
            & " where  (formas_pago.iddoc_venta= cabecera_documento.iddoc_venta  and formas_pago.FECHA between '" & Format(Desde, formatoFecha) & "' and '" & Format(Hasta, formatoFecha) & "')"
        If tiendaSel <> "" Then Sql = Sql & " and (CABECERA_DOCUMENTO.WEB='" & TextoSql(tiendaSel) & "')"
        dr1 = bd.ConsultaBD_DataTableReader(Sql)
        If dr1.Read Then
            EntradasCaja = IIf(IsDBNull(dr1("EntradasCaja")), 0, dr1("EntradasCaja"))
        End If
        ' SOBRANTE_ARQUEO is cleared so it holds a single value after the insert.
        Dim nRegistros As Integer = bdInformes.GrabacionBD("Delete from SOBRANTE_ARQUEO")
        ' Example: payments 1000, returns 50, credits 20, cash count 100, currency exchange 30,
        ' vouchers 40 and deposit cash 60 give -50 - 20 + 100 - 30 - 40 + 1000 - 60 = 900.
        Dim DineroSobra As Double = -SalidasDevol - SalidasAbonosCta + EntradaCambio + SalidasCambio - EntradasAbonosCta - ValesenEfectivo + EntradasCaja - EntradasEfectivoDep
        ' The Double is converted with the current culture, so a comma decimal separator is
        ' swapped for a dot to make a valid SQL number. Example: 900,5 becomes 900.5.
        bdInformes.GrabacionBD("insert into SOBRANTE_ARQUEO select " & Replace(DineroSobra, ",", "."))
        ' The Arqueo concept labels are replaced with translations only when the language is not
        ' cat. Otherwise the stored labels stay as they are.
        If idiomaTrad <> cat Then
            bdInformes.GrabacionBD("Update Arqueo set Concepto1='" & TextoSql(traducirTexto(bd, "cesta")) & "'")
            Dim n As Integer = bdInformes.GrabacionBD("Update Arqueo set Concepto11='" & TextoSql(traducirTexto(bd, "Recaudaciones c.dinero")) & "'")
            bdInformes.GrabacionBD("Update Arqueo set Concepto2='" & TextoSql(traducirTexto(bd, "mbl")) & "'")
            Dim n2 As Integer = bdInformes.GrabacionBD("Update Arqueo set Concepto12='" & TextoSql(traducirTexto(bd, "Recaudaciones abonos")) & "'")
            bdInformes.GrabacionBD("Update Arqueo set Concepto3='" & TextoSql(traducirTexto(bd, "deposito")) & "'")
            bdInformes.GrabacionBD("Update Arqueo set Concepto4='" & TextoSql(traducirTexto(bd, "anteriorcaja")) & "'")
            ' The takings and returns labels get the start and end dates appended in the short
            ' date format of the current culture.
            Dim n3 As Integer = bdInformes.GrabacionBD("Update Arqueo set Concepto8='" & TextoSql(traducirTexto(bd, "Recaudaciones TPV") & " " & Desde.ToShortDateString) & "'")
            Dim n4 As Integer = bdInformes.GrabacionBD("Update Arqueo set Concepto9='" & TextoSql(traducirTexto(bd, "Devoluciones") & " " & Hasta.ToShortDateString) & "'")
            Dim n5 As Integer = bdInformes.GrabacionBD("Update Arqueo set Concepto10='" & TextoSql(traducirTexto(bd, "Anticipos o abonos")) & "'")
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal. Example: it's
    ''' becomes it''s. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Turns a comma-separated value into a SQL IN list, leaving integers bare and quoting
    ''' everything else. Example: "01, 5, ab" becomes 01,5,'ab'. An empty string gives ''. Callers
    ''' pass it only after checking tiendaSel &lt;&gt; "", so it never receives Nothing from this
    ''' file.
    ''' </summary>
    Private Shared Function ListaSql(ByVal valores As String) As String
        Dim partes As New System.Collections.Generic.List(Of String)
        For Each parte As String In valores.Split(","c)
            Dim v As String = parte.Trim()
            Dim num As Long
            ' Only an optional leading sign and digits, parsed with the invariant culture, count
            ' as numeric. Spaces are already trimmed, and decimals or thousands separators fall
            ' through to quoting.
            If Long.TryParse(v, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, num) Then
                partes.Add(v)
            Else
                ' Non-numeric parts are escaped through TextoSql before quoting, so an embedded
                ' quote cannot end the literal early.
                partes.Add("'" & TextoSql(v) & "'")
            End If
        Next
        Return String.Join(",", partes)
    End Function
End Class
