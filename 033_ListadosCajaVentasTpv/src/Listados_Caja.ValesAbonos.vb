' Builds three cash listings over the FromDate–ToDate range. Each listing first runs a pooled
' statement through BaseDatos.GrabacionBD, then writes data taken from the source rows, and ends
' with a closing statement that carries the company name, espacio and both dates. The voucher and
' gift-card listings send each row straight through GrabacionBD. The credit-note listing instead
' collects its rows in a DataTable, inserts them in one adapter Update, and finishes with a
' statement holding totals summed in its loop. A final function returns a prefixed column value
' for a given number, or an empty string.
Imports System.Data.OleDb
Imports Utilidades
Imports Resources

Partial Public Class Listados_Caja


    Public Sub CrearListadoEmisionValesDescuento()
        Dim Query As String = ""
        Dim oleDbDataReader As DataTableReader
        Dim cod_cajero As String
        Dim estado As String

        Dim cGrabado = BaseDatos.GrabacionBD(StringPool.DecodeString(121))


        ' Both ends of the range are formatted with FormatoFecha and placed between pooled
        ' fragments to form the date condition.
        Query = StringPool.DecodeString(30837) & _
                            Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & _
                            Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)

        oleDbDataReader = Connection.ConsultaBD_DataTableReader(Query)
        While oleDbDataReader.Read


            ' cod_cajero is reset on every row, so a null in the column leaves it empty instead of
            ' keeping the previous row's value. A non-null value gets a pooled prefix.
            cod_cajero = ""
            If Not (IsDBNull(oleDbDataReader.Item(StringPool.DecodeString(24348)))) Then
                cod_cajero = StringPool.DecodeString(24430) & oleDbDataReader.Item(StringPool.DecodeString(24348))
            End If

            ' Two columns are joined with a pooled separator. If the joined text is blank after
            ' trimming, a pooled default text replaces it.
            estado = oleDbDataReader.Item(StringPool.DecodeString(4282)) & StringPool.DecodeString(4295) & _
                     oleDbDataReader.Item(StringPool.DecodeString(4298))

            If Trim(estado) = "" Then estado = StringPool.DecodeString(24486)

            ' One statement is written per row. The same column is embedded twice, once before and
            ' once after estado, and cod_cajero is empty when its column was null.
            Dim cGrabado_1 = BaseDatos.GrabacionBD(CStr(StringPool.DecodeString(33639) & _
                                        oleDbDataReader.Item(StringPool.DecodeString(24761)) & StringPool.DecodeString(27359) & _
                                        oleDbDataReader.Item(StringPool.DecodeString(18604)) & StringPool.DecodeString(27359) & _
                                        estado & StringPool.DecodeString(24803) & _
                                        oleDbDataReader.Item(StringPool.DecodeString(18604)) & StringPool.DecodeString(24840) & _
                                        oleDbDataReader.Item(StringPool.DecodeString(15390)) & StringPool.DecodeString(24840) & _
                                        oleDbDataReader.Item(StringPool.DecodeString(24847)) & StringPool.DecodeString(24840) & _
                                        cod_cajero & _
                                        StringPool.DecodeString(24883)))

        End While

        ' This is written once after the loop, even when the query returned no rows. In
        ' Emp_Nombre, every occurrence of the fragment that also ends this statement is replaced
        ' by the fragment that joins the estado columns before the name is embedded.
        Dim cGrabado_2 = BaseDatos.GrabacionBD(StringPool.DecodeString(1970) & _
                        Me.Emp_Nombre.Replace(StringPool.DecodeString(1098), StringPool.DecodeString(4295)) & _
                        StringPool.DecodeString(2031) & Me.espacio & StringPool.DecodeString(33853) & _
                        Me.FromDate.ToShortDateString & StringPool.DecodeString(33918) & Me.ToDate.ToShortDateString & _
                        StringPool.DecodeString(1098))
    End Sub

    ''' <summary>
    ''' There are two passes over the same date range. The first writes one statement per header
    ''' row, the second one per detail row, and a closing statement follows like the voucher
    ''' listing's.
    ''' </summary>
    Public Sub CrearListadoTarjetaRegalo()

        Dim Query As String = ""
        Dim oleDbDataReader As DataTableReader
        Dim oleDbDataReader_2 As DataTableReader
        Dim numVale As Integer
        Dim importeEmision As Double

        Dim cod_empresa As Integer
        Dim num_Serie As Integer
        Dim cod_entidad_Rvta As Double
        Dim cif_Rvta As Double
        Dim razonSocial_Rvta As String

        Dim estadoVale As String
        Dim cod_cajero As String


        Dim cGrabado = BaseDatos.GrabacionBD(StringPool.DecodeString(121))

        ' FromDate and ToDate are joined here as Date values, so their text follows VB's default
        ' Date-to-String conversion instead of FormatoFecha.
        Query = StringPool.DecodeString(33983) & Me.FromDate & _
                StringPool.DecodeString(34363) & _
                Me.ToDate & StringPool.DecodeString(3212)


        oleDbDataReader = Connection.ConsultaBD_DataTableReader(Query)

        While oleDbDataReader.Read

            ' CType throws on a null, so a null number or amount stops the listing with an
            ' exception before that row is written.
            numVale = CType(oleDbDataReader.Item(StringPool.DecodeString(34428)), Integer)
            importeEmision = CType(oleDbDataReader.Item(StringPool.DecodeString(34443)), Double)

            Dim cGrabado_1 = BaseDatos.GrabacionBD(CStr(StringPool.DecodeString(34474) & _
                                  numVale & StringPool.DecodeString(34595) & _
                                  importeEmision & StringPool.DecodeString(24796) & _
                                  oleDbDataReader.Item(StringPool.DecodeString(1726)) & _
                                  StringPool.DecodeString(24883)))
        End While

        Dim Querydet = StringPool.DecodeString(34600) & _
                                          Me.FromDate & _
                       StringPool.DecodeString(35442) & _
                       Me.ToDate & StringPool.DecodeString(3212)

        ' The detail query runs on its own. Its rows are tied to the header rows only through the
        ' shared date range, not in code.
        oleDbDataReader_2 = Connection.ConsultaBD_DataTableReader(Querydet)

        While oleDbDataReader_2.Read
            ' Every column goes through CType, so a null in any of them throws, including the text
            ' columns.
            num_Serie = CType(oleDbDataReader_2.Item(StringPool.DecodeString(35519)), Integer)
            cod_empresa = CType(oleDbDataReader_2.Item(StringPool.DecodeString(35536)), Integer)
            cif_Rvta = CType(oleDbDataReader_2.Item(StringPool.DecodeString(35563)), Double)
            cod_entidad_Rvta = CType(oleDbDataReader_2.Item(StringPool.DecodeString(35598)), Double)
            razonSocial_Rvta = CType(oleDbDataReader_2.Item(StringPool.DecodeString(15390)), String)
            estadoVale = CType(oleDbDataReader_2.Item(StringPool.DecodeString(35621)), String)
            cod_cajero = CType(oleDbDataReader_2.Item(StringPool.DecodeString(23030)), String)

            Dim cGrabado_2 = BaseDatos.GrabacionBD(StringPool.DecodeString(35634) & _
                      num_Serie & StringPool.DecodeString(34595) & _
                      cod_empresa & StringPool.DecodeString(24796) & _
                      cif_Rvta & StringPool.DecodeString(24840) & _
                      cod_entidad_Rvta & StringPool.DecodeString(24840) & _
                      razonSocial_Rvta & StringPool.DecodeString(24840) & _
                      estadoVale & StringPool.DecodeString(27359) & _
                      cod_cajero & StringPool.DecodeString(24883))


        End While

        Dim cGrabado_3 = BaseDatos.GrabacionBD(StringPool.DecodeString(1970) & _
                                  Me.Emp_Nombre.Replace(StringPool.DecodeString(1098), StringPool.DecodeString(4295)) & _
                                  StringPool.DecodeString(2031) & Me.espacio & StringPool.DecodeString(33853) & _
                                  Me.FromDate.ToShortDateString & StringPool.DecodeString(33918) & Me.ToDate.ToShortDateString & _
                                  StringPool.DecodeString(1098))
    End Sub

    ''' <summary>
    ''' Detail rows are copied into a DataTable for one batched insert, and the handed-over amount
    ''' is summed per payment type along the way. A closing statement then carries those sums and a
    ''' total taken from a separate query.
    ''' </summary>
    Public Sub CrearListadoAbonos()

        Dim Query As String = ""
        Dim oleDbDataReader As DataTableReader
        Dim oleDbDataReader_2 As DataTableReader
        Dim entregado As Boolean
        Dim dr As DataRow
        Dim importeEfectivoAbono As Double
        Dim importeEntregadoVale As Double
        Dim totalEfectivo As Double = 0
        Dim totalTarjeta As Double = 0
        Dim totalTRegalo As Double = 0
        Dim totalAbono As Long = 0


        Dim cGrabado = BaseDatos.GrabacionBD(StringPool.DecodeString(121))
        Dim oDataTable As New DataTable
        ' The command builder derives the INSERT from this adapter's SELECT, so that SELECT has to
        ' read a single table.
        Dim oOleDbDataAdapter As New OleDb.OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
        Dim oOleDbCommandBuilder As New OleDb.OleDbCommandBuilder(oOleDbDataAdapter)
        ' Passing True names the INSERT parameters after the columns.
        oOleDbDataAdapter.InsertCommand = oOleDbCommandBuilder.GetInsertCommand(True)
        ' Rows loaded by Fill stay Unchanged, so the Update further down inserts only the rows
        ' added in the loop.
        oOleDbDataAdapter.Fill(oDataTable)


        Query = StringPool.DecodeString(35834) & Format(FromDate, FormatoFecha) & _
                StringPool.DecodeString(1021) & _
                Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
        ' With FiltroActivo, one pooled fragment of the query is swapped for another. The tail is
        ' appended afterwards, so the replacement never touches it.
        If FiltroActivo Then Query = Query.Replace(StringPool.DecodeString(36764), StringPool.DecodeString(36823))
        Query += StringPool.DecodeString(36910)

        oleDbDataReader = Connection.ConsultaBD_DataTableReader(Query)

        While oleDbDataReader.Read

            ' One detail query runs per outer row, keyed by that row's value.
            Query = StringPool.DecodeString(36985) & oleDbDataReader.Item(StringPool.DecodeString(8320))

            oleDbDataReader_2 = Connection.ConsultaBD_DataTableReader(Query)

            While oleDbDataReader_2.Read

                dr = oDataTable.NewRow

                ' entregado comes from the outer row, so every detail row of one outer row takes
                ' the same branch.
                entregado = CType(oleDbDataReader.Item(StringPool.DecodeString(37371)), Boolean)

                ' Math.Abs makes the cash amount positive whatever sign it is stored with.
                importeEfectivoAbono = CType(Math.Abs(oleDbDataReader_2.Item(StringPool.DecodeString(8151))), Double)

                ' Example: a base amount of 50 with a stored cash value of -20 gives a cash amount
                ' of 20. When entregado is true, this column gets 50 and the column set two lines
                ' below gets 30. When it is false, this column gets 70 and that one gets 50. IIf
                ' evaluates both branches either way.
                importeEntregadoVale = CType(IIf(entregado, oleDbDataReader_2.Item(StringPool.DecodeString(8138)), oleDbDataReader_2.Item(StringPool.DecodeString(8138)) + importeEfectivoAbono), Double)

                dr.Item(StringPool.DecodeString(5774)) = oleDbDataReader.Item(StringPool.DecodeString(1726))
                dr.Item(StringPool.DecodeString(37404)) = oleDbDataReader.Item(StringPool.DecodeString(8320))
                dr.Item(StringPool.DecodeString(37425)) = oleDbDataReader.Item(StringPool.DecodeString(18604))
                dr.Item(StringPool.DecodeString(5802)) = oleDbDataReader.Item(StringPool.DecodeString(1767))
                dr.Item(StringPool.DecodeString(37446)) = DbQueries.GetStringValueOrEmpty(Connection, CLng(oleDbDataReader.Item(StringPool.DecodeString(8083))))
                ' Mid keeps at most the first 120 characters, and shorter text is kept whole.
                dr.Item(StringPool.DecodeString(5830)) = Mid(CStr(oleDbDataReader_2.Item(StringPool.DecodeString(37461))), 1, 120)
                dr.Item(StringPool.DecodeString(4404)) = IIf(entregado, oleDbDataReader_2.Item(StringPool.DecodeString(8138)) - importeEfectivoAbono, oleDbDataReader_2.Item(StringPool.DecodeString(8138)))
                dr.Item(StringPool.DecodeString(5894)) = importeEfectivoAbono
                dr.Item(StringPool.DecodeString(5913)) = importeEntregadoVale
                dr.Item(StringPool.DecodeString(37484)) = oleDbDataReader.Item(StringPool.DecodeString(37497))

                oDataTable.Rows.Add(dr)

                ' Only three pooled values are matched. A row with any other value is still
                ' inserted but adds to no total.
                Select Case oleDbDataReader_2.Item(StringPool.DecodeString(37518))
                    Case StringPool.DecodeString(15279)
                        'tarjeta
                        totalTarjeta += importeEntregadoVale
                    Case StringPool.DecodeString(15268)
                        'efectivo
                        totalEfectivo += importeEntregadoVale
                    Case StringPool.DecodeString(37539)
                        'TR
                        totalTRegalo += importeEntregadoVale
                End Select

            End While

            ' Each detail reader is closed before the next outer row opens a new one.
            oleDbDataReader_2.Close()

        End While

        oleDbDataReader.Close()

        ' All rows added above are inserted in this one call. The adapter objects are then
        ' disposed and not used again.
        oOleDbDataAdapter.Update(oDataTable)
        oDataTable.Dispose()
        oOleDbCommandBuilder.Dispose()
        oOleDbDataAdapter.Dispose()


        'totales de los abonos
        Query = StringPool.DecodeString(37542) & Format(FromDate, FormatoFecha) & _
                StringPool.DecodeString(1021) & _
                Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637)
        ' The same filter swap and tail as the detail query are applied, so the total uses the
        ' same filter conditions.
        If FiltroActivo Then Query = Query.Replace(StringPool.DecodeString(36764), StringPool.DecodeString(36823))
        Query += StringPool.DecodeString(36910)
        oleDbDataReader = Connection.ConsultaBD_DataTableReader(Query)
        If oleDbDataReader.Read Then
            ' A null total, or no row at all, leaves 0. Converting to Long rounds half to even, so
            ' 12.5 becomes 12 and 13.5 becomes 14.
            totalAbono = CType(IIf(IsDBNull(oleDbDataReader.Item(StringPool.DecodeString(37752))), 0, oleDbDataReader.Item(StringPool.DecodeString(37752))), Long)
        End If

        ' The three sums and totalAbono are embedded with VB's default number-to-text conversion,
        ' which follows the current culture's decimal separator.
        Query = StringPool.DecodeString(37763) & Me.Emp_Nombre & StringPool.DecodeString(37822) & Me.espacio & _
                StringPool.DecodeString(37861) & Me.FromDate.ToShortDateString & StringPool.DecodeString(37900) & _
                Me.ToDate.ToShortDateString & StringPool.DecodeString(37939) & totalEfectivo & _
                StringPool.DecodeString(37984) & totalTarjeta & StringPool.DecodeString(38029) & totalTRegalo & _
                StringPool.DecodeString(38072) & totalAbono & StringPool.DecodeString(1098)


        Dim cGrabado_2 = BaseDatos.GrabacionBD(Query)
    End Sub
    ''' <summary>
    ''' Returns an empty string when numAbono is -1 or lower, when the query finds no row, or when
    ''' the column is null. Otherwise it returns the column text with a pooled prefix.
    ''' </summary>
    Public Function ObtenerNomFPagoAbono(numAbono As Object) As String
        Dim nombreFPAgo As String = ""
        ' numAbono is an Object, so this comparison is resolved at run time and needs a value that
        ' converts to a number.
        If numAbono > -1 Then
            Dim sSQL As String = CStr(StringPool.DecodeString(38117) & numAbono & StringPool.DecodeString(38305) & _
                                        StringPool.DecodeString(38336))
            Dim oleDbDataReader As DataTableReader = Connection.ConsultaBD_DataTableReader(sSQL)

            If oleDbDataReader.Read Then
                nombreFPAgo = CType(IIf(IsDBNull(oleDbDataReader.Item(StringPool.DecodeString(4282))), "", StringPool.DecodeString(38478) & oleDbDataReader.Item(StringPool.DecodeString(4282))), String)
            End If
        End If

        Return nombreFPAgo
    End Function
End Class
