' Fills a per-employee cash report table, then writes the summary figures and headings that
' accompany it. An OleDbDataAdapter loads the target table into Tabla, and an OleDbCommandBuilder
' supplies its insert command. A chain of queries over the FromDate–ToDate range merges amounts
' into Tabla by employee: the first two create rows, and later ones add to or subtract from four
' amount columns, each stamping its own label column. Scalar queries then gather the balance
' components, da.Update saves Tabla, and BaseDatos.GrabacionBD writes Saldo and the headings.
Imports System.Data.OleDb
Imports Resources

Partial Public Class Listados_Caja

    ''' <summary>
    ''' The order of blocks matters. Only the two opening sales loops add rows without searching
    ''' Tabla. Every later block looks for the employee's row first and creates a new row only when
    ''' the lookup does not find exactly one match.
    ''' </summary>
    Sub CrearListadoCajaDiariaGeneralxEmpleados()

        ' Accumulators for the closing balance. Each is set by a scalar query near the end and
        ' combined in the Saldo formula; it stays 0 when its query returns no row or DBNull.
        Dim Saldo As Double = 0
        Dim Entradas As Double = 0
        Dim Salidas As Double = 0
        Dim Incremento As Double = 0
        Dim Decremento As Double = 0
        Dim SalEntradas As Double = 0
        Dim SalSalidas As Double = 0
        Dim Cad As String = ""
        Dim Registro As DataRow
        Dim DatDev As DataRow()
        ' Totals obtained from DbQueries; both are subtracted from Saldo and written separately
        ' when above zero.
        Dim Total1 As Double = 0
        Dim Total2 As Double = 0

        ' These two fixed statements run before the adapter fills Tabla, so Fill sees the table in
        ' the state they leave it.
        BaseDatos.GrabacionBD(StringPool.DecodeString(38531))
        BaseDatos.GrabacionBD(StringPool.DecodeString(38572))
        Dim Tabla = New DataTable
        ' Tabla takes its schema, and any rows already present, from the adapter's fixed select,
        ' so every column name assigned below must exist in that result.
        Dim da = New OleDbDataAdapter(StringPool.DecodeString(166), ConexionOleDb)
        Dim cb = New OleDbCommandBuilder(da)
        ' GetInsertCommand(True) names the parameters after the source columns. Only the insert
        ' command is assigned, and da.Update at the end sends the rows added to Tabla through it.
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim CuantosRegistros = da.Fill(Tabla)

        ' The query text is first built for tax-included amounts. When impuestoincluido is False,
        ' it is rebuilt from a different opening string with the same date range, middle text and
        ' terminal clause.
        Cad = StringPool.DecodeString(38619) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(39365) &
              IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(39517) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(39365) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        ' The store clause embeds tiendaSel three times, so the same store value filters several
        ' parts of the query.
        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(40488)
        Dim TPV As System.Data.DataTableReader = Connection.ConsultaBD_DataTableReader(Cad)
        ' Each row of this first source becomes a new Tabla row without a lookup. These rows are
        ' the ones that later blocks find and merge into.
        Do While TPV.Read
            Registro = Tabla.NewRow
            ' Every new row repeats the shared header values Emp_Nombre and espacio and the date
            ' range, so all employee rows carry the same heading data.
            Registro(StringPool.DecodeString(40640)) = Emp_Nombre
            Registro(StringPool.DecodeString(40655)) = espacio
            Registro(StringPool.DecodeString(1944)) = FromDate
            Registro(StringPool.DecodeString(1957)) = ToDate
            Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
            ' An employee value of -1 gets a fixed description instead of the name column, so rows
            ' without an employee still appear under a label.
            If TPV(StringPool.DecodeString(40670)) = -1 Then
                Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(40708)
            Else
                Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
            End If
            ' Only the first amount column is set here. The other amount columns stay DBNull until
            ' a later block touches the row, which is why those blocks test IsDBNull before
            ' adding.
            Registro(StringPool.DecodeString(5894)) = TPV(StringPool.DecodeString(37752))
            Tabla.Rows.Add(Registro)
        Loop

        ' Second sales source, built the same way with its own opening texts. Its rows are also
        ' added without a lookup, so an employee found by both sources gets two Tabla rows.
        Cad = StringPool.DecodeString(40763) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(41541) &
              IIf(TerminalListado > -1, StringPool.DecodeString(11703) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(41701) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(41541) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(11703) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        ' This source's store clause uses its own texts around the three copies of tiendaSel.
        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(42711)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            Registro = Tabla.NewRow
            Registro(StringPool.DecodeString(40640)) = Emp_Nombre
            Registro(StringPool.DecodeString(40655)) = espacio
            Registro(StringPool.DecodeString(1944)) = FromDate
            Registro(StringPool.DecodeString(1957)) = ToDate
            Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
            If TPV(StringPool.DecodeString(40670)) = -1 Then
                ' For the -1 employee in this source, FacturasPeruChile chooses between two fixed
                ' descriptions.
                Registro(StringPool.DecodeString(40693)) = IIf(FacturasPeruChile = True, StringPool.DecodeString(42867), StringPool.DecodeString(42920))
            Else
                Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
            End If
            Registro(StringPool.DecodeString(5894)) = TPV(StringPool.DecodeString(37752))
            Tabla.Rows.Add(Registro)
        Loop

        ' Subtracts returns from the first amount column. This query has no tax-excluded variant,
        ' so impuestoincluido does not change it.
        Cad = StringPool.DecodeString(42973) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(43657) &
              IIf(TerminalListado > -1, StringPool.DecodeString(18193) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(43867) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(43942)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            ' Tabla.Select filters on the employee column, with the value concatenated into the
            ' filter expression. A merge needs Count = 1, so both no match and several matches
            ' lead to a new row. Several matches occur for an employee present in both sales
            ' sources. Example: a row holding 100 and a return of 15 becomes 85; an employee with
            ' no row gets a new row holding -15.
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(5894)) = Registro(StringPool.DecodeString(5894)) - TPV(StringPool.DecodeString(37752))
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(5894)) = -TPV(StringPool.DecodeString(37752))
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' With FullListing set, one more source adds its amounts to the first column, merging into
        ' or creating rows as above.
        If FullListing = True Then

            Cad = StringPool.DecodeString(44156) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(45254) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(14755) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
            Cad = Cad & StringPool.DecodeString(45563)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            Do While TPV.Read
                DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
                If DatDev.Count = 1 Then
                    Registro = DatDev(0)
                    ' Amounts from this source are added, unlike the returns block, which
                    ' subtracts.
                    Registro(StringPool.DecodeString(5894)) = Registro(StringPool.DecodeString(5894)) + TPV(StringPool.DecodeString(37752))
                Else
                    Registro = Tabla.NewRow
                    Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                    Registro(StringPool.DecodeString(40655)) = espacio
                    Registro(StringPool.DecodeString(1944)) = FromDate
                    Registro(StringPool.DecodeString(1957)) = ToDate
                    Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                    If TPV(StringPool.DecodeString(40670)) = -1 Then
                        Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                    Else
                        Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                    End If
                    Registro(StringPool.DecodeString(5894)) = TPV(StringPool.DecodeString(37752))
                    Tabla.Rows.Add(Registro)
                End If
            Loop

        End If

        ' From here the second amount column is filled. Every row this group touches, new or
        ' merged, also gets a fixed text in its label column. GetOrCreateValue is called with that
        ' same text near the end to write a heading. The terminal clause text differs from the one
        ' in the sales queries.
        Cad = StringPool.DecodeString(45739) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(46453) &
              IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(46962) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(46453) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(40488)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                ' The merged row's column is read as 0 while it is still DBNull, because rows
                ' created by the earlier blocks never set it.
                Registro(StringPool.DecodeString(4360)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4360))), 0, Registro(StringPool.DecodeString(4360))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                ' A row created here has only the second amount column set; its first amount
                ' column stays DBNull.
                Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' This source has no employee column. DbQueries.JoinRowValuesPaired builds the key from
        ' three row values, and new rows take Cd as their description. The amount comes from a
        ' different column than in the other blocks, and no tail string follows the store clause.
        Cad = StringPool.DecodeString(47759) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(48327) &
              IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(48701) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(48327) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        ' Here the store clause carries tiendaSel twice instead of three times.
        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(40483)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            Dim Cd As String = ""
            Dim Nom As String = DbQueries.JoinRowValuesPaired(Connection, TPV.Item(StringPool.DecodeString(18604)), TPV.Item(StringPool.DecodeString(15234)), TPV.Item(StringPool.DecodeString(15247)), Cd)
            ' The built key is matched against the same employee column, so a row from this source
            ' merges only when its key equals a value stored by an earlier block.
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & Nom & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Dim Valor As Double = 0
                ' The stored object is converted with CDbl before the source amount is added.
                If Not IsDBNull(Registro(StringPool.DecodeString(4360))) Then Valor = CDbl(Registro(StringPool.DecodeString(4360)))
                Registro(StringPool.DecodeString(4360)) = Valor + TPV(StringPool.DecodeString(8138))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = Nom
                Registro(StringPool.DecodeString(40693)) = Cd
                Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(8138))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' Second sales source for the second amount column, with its own tax-included and
        ' tax-excluded opening texts.
        Cad = StringPool.DecodeString(49343) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(50089) &
              IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(50626) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(50089) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(42711)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(4360)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4360))), 0, Registro(StringPool.DecodeString(4360))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' Keyed source for the second sales path. The key and description come from
        ' JoinRowValuesPaired, as in the earlier keyed block.
        Cad = StringPool.DecodeString(51440) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(52044) &
              IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(52438) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(52044) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(40483)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            Dim Cd As String = ""
            Dim Nom As String = DbQueries.JoinRowValuesPaired(Connection, TPV.Item(StringPool.DecodeString(18604)), TPV.Item(StringPool.DecodeString(15234)), TPV.Item(StringPool.DecodeString(15247)), Cd)
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & Nom & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Dim Valor As Double = 0
                If Not IsDBNull(Registro(StringPool.DecodeString(4360))) Then Valor = CDbl(Registro(StringPool.DecodeString(4360)))
                Registro(StringPool.DecodeString(4360)) = Valor + TPV(StringPool.DecodeString(8138))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = Nom
                Registro(StringPool.DecodeString(40693)) = Cd
                Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(8138))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' Returns are subtracted from the second amount column. An employee without a row gets a
        ' new one holding the negated amount: a return of 12 gives -12.
        Cad = StringPool.DecodeString(53120) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(53800) &
              IIf(TerminalListado > -1, StringPool.DecodeString(18193) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(43867) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(43942)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                ' DBNull counts as 0 before subtracting, so a row created by the sales blocks ends
                ' at minus the return.
                Registro(StringPool.DecodeString(4360)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4360))), 0, Registro(StringPool.DecodeString(4360))) - TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(4360)) = -TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' With FullListing set, two more sources add into the second amount column: one keyed on
        ' the employee column and one keyed through JoinRowValuesPaired.
        If FullListing = True Then

            Cad = StringPool.DecodeString(44156) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(54142) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(14755) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
            Cad = Cad & StringPool.DecodeString(45563)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            Do While TPV.Read
                DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
                If DatDev.Count = 1 Then
                    Registro = DatDev(0)
                    Registro(StringPool.DecodeString(4360)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4360))), 0, Registro(StringPool.DecodeString(4360))) + TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Else
                    Registro = Tabla.NewRow
                    Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                    Registro(StringPool.DecodeString(40655)) = espacio
                    Registro(StringPool.DecodeString(1944)) = FromDate
                    Registro(StringPool.DecodeString(1957)) = ToDate
                    Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                    If TPV(StringPool.DecodeString(40670)) = -1 Then
                        Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                    Else
                        Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                    End If
                    Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                    Tabla.Rows.Add(Registro)
                End If
            Loop

            ' Keyed source whose store clause carries tiendaSel twice and has no tail string
            ' appended.
            Cad = StringPool.DecodeString(54634) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(55418) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(55912) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(40483)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            Do While TPV.Read
                Dim Cd As String = ""
                Dim Nom As String = DbQueries.JoinRowValuesPaired(Connection, TPV.Item(StringPool.DecodeString(18604)), TPV.Item(StringPool.DecodeString(15234)), TPV.Item(StringPool.DecodeString(15247)), Cd)
                DatDev = Tabla.Select(StringPool.DecodeString(44090) & Nom & StringPool.DecodeString(1098))
                If DatDev.Count = 1 Then
                    Registro = DatDev(0)
                    Registro(StringPool.DecodeString(4360)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4360))), 0, Registro(StringPool.DecodeString(4360))) + TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                Else
                    Registro = Tabla.NewRow
                    Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                    Registro(StringPool.DecodeString(40655)) = espacio
                    Registro(StringPool.DecodeString(1944)) = FromDate
                    Registro(StringPool.DecodeString(1957)) = ToDate
                    Registro(StringPool.DecodeString(1912)) = Nom
                    Registro(StringPool.DecodeString(40693)) = Cd
                    Registro(StringPool.DecodeString(4360)) = TPV(StringPool.DecodeString(8138))
                    Registro(StringPool.DecodeString(1754)) = StringPool.DecodeString(47740)
                    Tabla.Rows.Add(Registro)
                End If
            Loop

        End If

        ' Incremento gathers single aggregates. The first two sources add, the returns source
        ' subtracts and, with FullListing, one more source adds. Example: 300 and 200 added, 40
        ' subtracted and 10 added gives 470.
        Cad = StringPool.DecodeString(56001) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(56393) &
              IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(56535) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(56393) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        ' Only the first row is read, and DBNull counts as 0. A query returning no row leaves
        ' Incremento unchanged.
        If TPV.Read Then
            Incremento = Incremento + IIf(IsDBNull(TPV(StringPool.DecodeString(37752))), 0, TPV(StringPool.DecodeString(37752)))
        End If

        ' Aggregate from the second sales source, with its own tax-included and tax-excluded
        ' openings, added to Incremento.
        Cad = StringPool.DecodeString(56991) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(57407) &
              IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(57557) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(57407) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            Incremento = Incremento + IIf(IsDBNull(TPV(StringPool.DecodeString(37752))), 0, TPV(StringPool.DecodeString(37752)))
        End If

        ' Returns aggregate; it is subtracted, so a positive total lowers Incremento.
        Cad = StringPool.DecodeString(58041) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(58405) &
              IIf(TerminalListado > -1, StringPool.DecodeString(18193) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(43867) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            Incremento = Incremento - IIf(IsDBNull(TPV(StringPool.DecodeString(37752))), 0, TPV(StringPool.DecodeString(37752)))
        End If

        ' The extra aggregate is queried only with FullListing set, matching the extra row blocks
        ' above.
        If FullListing = True Then
            Cad = StringPool.DecodeString(58539) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(59075) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(55912) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(1098)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            If TPV.Read Then
                Incremento = Incremento + IIf(IsDBNull(TPV(StringPool.DecodeString(37752))), 0, TPV(StringPool.DecodeString(37752)))
            End If
        End If

        ' Both totals come from DbQueries with TerminalListado passed as text, so "-1" is passed
        ' when no terminal is selected.
        Total1 = DbQueries.GetSumByDateRange(Connection, FromDate, ToDate, CStr(TerminalListado), tiendaSel)
        Total2 = DbQueries.GetTotalByDateRange(Connection, FromDate, ToDate, CStr(TerminalListado), tiendaSel)

        ' The third amount column and its label column start here. The pattern repeats: sales are
        ' added, returns subtracted, and the FullListing source added.
        Cad = StringPool.DecodeString(45739) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(59265) &
              IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        If impuestoincluido = False Then
            Cad = StringPool.DecodeString(46962) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(59265) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""
        End If

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(40488)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                ' The label column is set on every row this group touches. Rows the group never
                ' reaches keep DBNull in both the third amount column and its label.
                Registro(StringPool.DecodeString(4404)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4404))), 0, Registro(StringPool.DecodeString(4404))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(4404)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' Reuses the opening text of the returns queries with a middle text specific to the third
        ' column.
        Cad = StringPool.DecodeString(53120) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(59600) &
              IIf(TerminalListado > -1, StringPool.DecodeString(18193) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(43867) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(43942)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(4404)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4404))), 0, Registro(StringPool.DecodeString(4404))) - TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                ' As in the other returns blocks, a new row holds the negated amount, so an
                ' employee with only a return shows a negative value.
                Registro(StringPool.DecodeString(4404)) = -TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        Cad = StringPool.DecodeString(49343) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(59874) &
              IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(42711)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(4404)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4404))), 0, Registro(StringPool.DecodeString(4404))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(4404)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' FullListing adds one more source to the third amount column.
        If FullListing = True Then
            Cad = StringPool.DecodeString(44156) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(60196) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(14755) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
            Cad = Cad & StringPool.DecodeString(45563)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            Do While TPV.Read
                DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
                If DatDev.Count = 1 Then
                    Registro = DatDev(0)
                    Registro(StringPool.DecodeString(4404)) = IIf(IsDBNull(Registro(StringPool.DecodeString(4404))), 0, Registro(StringPool.DecodeString(4404))) + TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
                Else
                    Registro = Tabla.NewRow
                    Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                    Registro(StringPool.DecodeString(40655)) = espacio
                    Registro(StringPool.DecodeString(1944)) = FromDate
                    Registro(StringPool.DecodeString(1957)) = ToDate
                    Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                    If TPV(StringPool.DecodeString(40670)) = -1 Then
                        Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                    Else
                        Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                    End If
                    Registro(StringPool.DecodeString(4404)) = TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(5802)) = StringPool.DecodeString(59571)
                    Tabla.Rows.Add(Registro)
                End If
            Loop
        End If

        ' The fourth amount column starts here. Each query in this group uses a single text, with
        ' no impuestoincluido switch.
        Cad = StringPool.DecodeString(45739) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(60592) &
              IIf(TerminalListado > -1, StringPool.DecodeString(46897) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(40404) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(40488)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(5913)) = IIf(IsDBNull(Registro(StringPool.DecodeString(5913))), 0, Registro(StringPool.DecodeString(5913))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(5913)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        ' A fixed text follows the terminal clause, so it is appended whether or not a terminal is
        ' selected.
        Cad = StringPool.DecodeString(53120) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(60779) &
              IIf(TerminalListado > -1, StringPool.DecodeString(18193) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & StringPool.DecodeString(60862)

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(18254) & tiendaSel & StringPool.DecodeString(43867) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(43942)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(5913)) = IIf(IsDBNull(Registro(StringPool.DecodeString(5913))), 0, Registro(StringPool.DecodeString(5913))) - TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(5913)) = -TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        Cad = StringPool.DecodeString(49343) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(60925) &
              IIf(TerminalListado > -1, StringPool.DecodeString(50557) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(42628) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
        Cad = Cad & StringPool.DecodeString(42711)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        Do While TPV.Read
            DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
            If DatDev.Count = 1 Then
                Registro = DatDev(0)
                Registro(StringPool.DecodeString(5913)) = IIf(IsDBNull(Registro(StringPool.DecodeString(5913))), 0, Registro(StringPool.DecodeString(5913))) + TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
            Else
                Registro = Tabla.NewRow
                Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                Registro(StringPool.DecodeString(40655)) = espacio
                Registro(StringPool.DecodeString(1944)) = FromDate
                Registro(StringPool.DecodeString(1957)) = ToDate
                Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                If TPV(StringPool.DecodeString(40670)) = -1 Then
                    Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                Else
                    Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                End If
                Registro(StringPool.DecodeString(5913)) = TPV(StringPool.DecodeString(37752))
                Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(60762)
                Tabla.Rows.Add(Registro)
            End If
        Loop

        If FullListing = True Then
            Cad = StringPool.DecodeString(44156) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(61103) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(14755) & CStr(TerminalListado) & StringPool.DecodeString(1098), "") & ""

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(45359) & tiendaSel & StringPool.DecodeString(45460) & tiendaSel & StringPool.DecodeString(17066) & tiendaSel & StringPool.DecodeString(40483)
            Cad = Cad & StringPool.DecodeString(45563)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            Do While TPV.Read
                DatDev = Tabla.Select(StringPool.DecodeString(44090) & TPV(StringPool.DecodeString(40670)) & StringPool.DecodeString(1098))
                If DatDev.Count = 1 Then
                    Registro = DatDev(0)
                    Registro(StringPool.DecodeString(5913)) = IIf(IsDBNull(Registro(StringPool.DecodeString(5913))), 0, Registro(StringPool.DecodeString(5913))) + TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(59571)
                Else
                    Registro = Tabla.NewRow
                    Registro(StringPool.DecodeString(40640)) = Emp_Nombre
                    Registro(StringPool.DecodeString(40655)) = espacio
                    Registro(StringPool.DecodeString(1944)) = FromDate
                    Registro(StringPool.DecodeString(1957)) = ToDate
                    Registro(StringPool.DecodeString(1912)) = TPV(StringPool.DecodeString(40670))
                    If TPV(StringPool.DecodeString(40670)) = -1 Then
                        Registro(StringPool.DecodeString(40693)) = StringPool.DecodeString(44119)
                    Else
                        Registro(StringPool.DecodeString(40693)) = TPV(StringPool.DecodeString(5935))
                    End If
                    Registro(StringPool.DecodeString(5913)) = TPV(StringPool.DecodeString(37752))
                    Registro(StringPool.DecodeString(5881)) = StringPool.DecodeString(59571)
                    Tabla.Rows.Add(Registro)
                End If
            Loop
        End If

        ' Salidas is set from the first aggregate, replacing its initial 0. The second aggregate
        ' then adds to it, and both read the same result column.
        Cad = StringPool.DecodeString(61315) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(61709) &
              IIf(TerminalListado > -1, StringPool.DecodeString(7713) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(40327) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            Salidas = IIf(IsDBNull(TPV(StringPool.DecodeString(61776))), 0, TPV(StringPool.DecodeString(61776)))
        End If

        ' Second part of Salidas, using the second source's terminal and store texts.
        Cad = StringPool.DecodeString(61797) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(62203) &
              IIf(TerminalListado > -1, StringPool.DecodeString(11703) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(42547) & tiendaSel & StringPool.DecodeString(16924) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            Salidas = Salidas + IIf(IsDBNull(TPV(StringPool.DecodeString(61776))), 0, TPV(StringPool.DecodeString(61776)))
        End If

        ' Entradas and SalSalidas each come from one aggregate filtered by date, terminal and
        ' store. Both read the same result column name.
        Cad = StringPool.DecodeString(62355) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) &
              IIf(TerminalListado > -1, StringPool.DecodeString(16798) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(16855) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            Entradas = IIf(IsDBNull(TPV(StringPool.DecodeString(62499))), 0, TPV(StringPool.DecodeString(62499)))
        End If

        ' SalSalidas uses its own terminal and store clause texts.
        Cad = StringPool.DecodeString(62510) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(1021) & Format(ToDate, FormatoFecha) & StringPool.DecodeString(7637) &
              IIf(TerminalListado > -1, StringPool.DecodeString(19468) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

        If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(62642) & tiendaSel & StringPool.DecodeString(1098)
        TPV = Connection.ConsultaBD_DataTableReader(Cad)
        If TPV.Read Then
            SalSalidas = IIf(IsDBNull(TPV(StringPool.DecodeString(62499))), 0, TPV(StringPool.DecodeString(62499)))
        End If

        ' SalEntradas and Decremento are queried only when the range is a single day (FromDate =
        ' ToDate), and these queries use FromDate alone. For any longer range both stay 0 in the
        ' Saldo formula.
        If FromDate = ToDate Then
            Cad = StringPool.DecodeString(62699) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(7637) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(19928) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(62826) & tiendaSel & StringPool.DecodeString(1098)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            If TPV.Read Then
                SalEntradas = IIf(IsDBNull(TPV(StringPool.DecodeString(62499))), 0, TPV(StringPool.DecodeString(62499)))
            End If

            ' Decremento enters Saldo with a plus sign, while SalEntradas enters with a minus
            ' sign.
            Cad = StringPool.DecodeString(62889) & Format(FromDate, FormatoFecha) & StringPool.DecodeString(7637) &
                  IIf(TerminalListado > -1, StringPool.DecodeString(63023) & CStr(TerminalListado) & StringPool.DecodeString(1098), "")

            If tiendaSel <> "" Then Cad = Cad & StringPool.DecodeString(63080) & tiendaSel & StringPool.DecodeString(1098)
            TPV = Connection.ConsultaBD_DataTableReader(Cad)
            If TPV.Read Then
                Decremento = IIf(IsDBNull(TPV(StringPool.DecodeString(62499))), 0, TPV(StringPool.DecodeString(62499)))
            End If
        End If

        ' All merging happens in memory before this single Update. Rows created in this method are
        ' still in the Added state when later blocks change them, so each goes out as one insert
        ' carrying its accumulated values.
        da.Update(Tabla)

        Saldo = 0
        ' Example: Entradas 200, Decremento 0, SalEntradas 50, Incremento 470, Salidas 30 and
        ' SalSalidas 20 give 200 + 0 - 50 + 470 - 30 - 20 = 570. With Total1 10 and Total2 5, the
        ' next line leaves 555.
        Saldo = Entradas + Decremento - SalEntradas + Incremento - Salidas - SalSalidas

        Saldo = Saldo - Total1 - Total2

        ' Each component is written by its own statement only when it is above zero, so a zero or
        ' negative component writes nothing. The number is converted to text, and one substring in
        ' it is replaced before it is embedded.
        If Total1 > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63149) & Replace(Total1, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63254))
        End If
        If Total2 > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63149) & Replace(Total2, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63317))
        End If
        If Salidas > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63149) & Replace(Salidas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63372))
        End If
        If SalSalidas > 0 Then BaseDatos.GrabacionBD(StringPool.DecodeString(63149) & Replace(SalSalidas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63419))
        If Entradas > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63458) & Replace(Entradas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63561))
        End If
        If Decremento > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63458) & Replace(Decremento, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63626))
        End If
        If Incremento > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63458) & Replace(Incremento, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63661))
        End If
        If SalEntradas > 0 Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63149) & Replace(SalEntradas, StringPool.DecodeString(21792), StringPool.DecodeString(4528)) & StringPool.DecodeString(63710))
        End If

        ' Saldo is written unconditionally, including when it is zero or negative.
        BaseDatos.GrabacionBD(StringPool.DecodeString(63755) & Replace(Saldo, StringPool.DecodeString(21792), StringPool.DecodeString(4528)))

        ' Extra statements depend on ProgramType. The first runs for three substring matches or
        ' one exact value, the second for a narrower set, and the third only for the exact value.
        If ProgramType.Contains(StringPool.DecodeString(23075)) Or ProgramType.Contains(StringPool.DecodeString(63820)) Or ProgramType.Contains(StringPool.DecodeString(63841)) Or ProgramType = StringPool.DecodeString(63858) Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63865))
        End If
        If ProgramType.Contains(StringPool.DecodeString(23075)) Or ProgramType.Contains(StringPool.DecodeString(63841)) Or ProgramType = StringPool.DecodeString(63858) Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(63944))
        End If
        If ProgramType = StringPool.DecodeString(63858) Then BaseDatos.GrabacionBD(StringPool.DecodeString(64033))
        ' The store statement is written only when a store is selected, with tiendaSel embedded.
        If tiendaSel.Length > 0 Then BaseDatos.GrabacionBD(StringPool.DecodeString(64110) & tiendaSel & StringPool.DecodeString(1098))
        ' These four fixed statements always run after the balance figures have been written.
        BaseDatos.GrabacionBD(StringPool.DecodeString(64191))
        BaseDatos.GrabacionBD(StringPool.DecodeString(64302))
        BaseDatos.GrabacionBD(StringPool.DecodeString(64413))
        BaseDatos.GrabacionBD(StringPool.DecodeString(64524))
        ' When Language differs from one fixed value, headings are written through
        ' DbQueries.GetOrCreateValue.
        If Language <> StringPool.DecodeString(31787) Then
            BaseDatos.GrabacionBD(StringPool.DecodeString(33340) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(64635)) & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(33242) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(64710)) & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(64723) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(64780)) & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(33134) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32429)) & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(64799) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(32499)) & StringPool.DecodeString(1098))
            ' The date headings embed FromDate and ToDate through ToShortDateString, so their text
            ' follows the current culture's short date format.
            BaseDatos.GrabacionBD(StringPool.DecodeString(33020) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(24761)) & StringPool.DecodeString(4295) & FromDate.ToShortDateString() & StringPool.DecodeString(1098))
            BaseDatos.GrabacionBD(StringPool.DecodeString(64858) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(33530)) & StringPool.DecodeString(4295) & ToDate.ToShortDateString() & StringPool.DecodeString(1098))
            ' Program types matching this test write no amount-column headings. All other types
            ' get the heading for the second amount column, which uses the same label text the
            ' merge blocks store.
            If ProgramType.Contains(StringPool.DecodeString(8189)) Or ProgramType = StringPool.DecodeString(8196) Or ProgramType.Contains(StringPool.DecodeString(8217)) Or ProgramType.Contains(StringPool.DecodeString(8261)) Or ProgramType.Contains(StringPool.DecodeString(8301)) Or ProgramType.Contains(StringPool.DecodeString(8282)) Or ProgramType.Contains(StringPool.DecodeString(8242)) Then
            Else
                BaseDatos.GrabacionBD(StringPool.DecodeString(64917) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(47740)) & StringPool.DecodeString(1098))
                ' Only this narrower set of program types also gets the headings for the third and
                ' fourth amount columns, again from the label texts those blocks store.
                If ProgramType.Contains(StringPool.DecodeString(23075)) Or ProgramType = StringPool.DecodeString(63858) Or ProgramType.Contains(StringPool.DecodeString(63841)) Then
                    BaseDatos.GrabacionBD(StringPool.DecodeString(64976) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(59571)) & StringPool.DecodeString(1098))
                    BaseDatos.GrabacionBD(StringPool.DecodeString(65035) & DbQueries.GetOrCreateValue(Connection, StringPool.DecodeString(60762)) & StringPool.DecodeString(1098))
                End If
            End If
        End If

    End Sub

End Class
