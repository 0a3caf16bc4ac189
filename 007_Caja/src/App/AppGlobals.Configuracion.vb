' Loads the point of sale's billing and behaviour settings from the database into module-level
' globals of AppGlobals. LoadBillingSettings first makes sure the required tables exist. It then
' runs a series of queries and reads one row from each through a DataTableReader, which it closes
' before opening the next. Columns are copied into globals, with fallback values when a column is
' null. Several queries are built from BusinessName and BusinessCode, so those must already be
' set, and others from the point-of-sale code passed in. The routine ends by checking the two
' fiscal reporting schemes through a ConexionNet built on the same connection, then runs
' LoadFirstRunFlag and LoadFlags.
Imports Caja
Imports FacturacionElectronicaPV
Imports Microsoft.VisualBasic.CompilerServices

Namespace Global.App
    Partial Module AppGlobals
        ''' <summary>
        ''' _Puntv is joined straight into the SQL text. A global whose query returns no row is not
        ''' assigned and keeps whatever value it held before this call.
        ''' </summary>
        Sub LoadBillingSettings(ByVal Conexion As Utilidades.ConexionBD, ByVal _Puntv As String)
            ' This runs before any query so that the selects below find their tables.
            CreateMissingTables(Conexion)
            Dim dq As DataTableReader = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(89309))
            Dim tSql As String
            Dim conNet As ConexionNet
            If dq.Read Then
                ' IIf evaluates both branches before choosing one, so each branch here is only a
                ' fallback expression. The column is compared without a null check.
                PrintInvoices = CBool(IIf(dq(StringTable.GetString(89731)) = EmbeddedData.ReadInt32(48152), EmbeddedData.ReadInt32(48160) <> 0, EmbeddedData.ReadInt32(48164) <> 0))
                ' The column is read in both branches of IIf, but CInt is applied only to the
                ' chosen result, so a null column yields the fallback number.
                DecimalPlaces = CInt(IIf(IsDBNull(dq(StringTable.GetString(89752))), EmbeddedData.ReadInt32(48168), dq(StringTable.GetString(89752))))
                TouchItemType = CInt(IIf(IsDBNull(dq(StringTable.GetString(89777))), EmbeddedData.ReadInt32(48172), dq(StringTable.GetString(89777))))
                MaxItems = CInt(IIf(IsDBNull(dq(StringTable.GetString(89810))), EmbeddedData.ReadInt32(48176), dq(StringTable.GetString(89810))))
                ' This column has no DBNull check, so a null value makes CBool throw.
                UsePrinter = CBool(dq(StringTable.GetString(89823)))
                ' The licence object is built after UsePrinter is read, so that the licence type
                ' checked next can override the stored value.
                Dim lic As New Utilidades.Utilidades1(Conexion, BusinessName, BusinessCode, LanguageCode, Application.StartupPath)
                If lic.ObtenerTipoLic = EmbeddedData.ReadInt32(48180) Then
                    UsePrinter = EmbeddedData.ReadInt32(48184) <> 0
                End If
                AllowDiscount = CBool(IIf(IsDBNull(dq(StringTable.GetString(89840))), EmbeddedData.ReadInt32(48188) <> 0, dq(StringTable.GetString(89840))))
                ' EnableBarcode stores the logical negation of the column, unlike the flags around
                ' it.
                EnableBarcode = CBool(IIf(IsDBNull(dq(StringTable.GetString(89879))), EmbeddedData.ReadInt32(48192) <> 0, Not dq(StringTable.GetString(89879))))
                AutoPrint = CBool(IIf(IsDBNull(dq(StringTable.GetString(89914))), EmbeddedData.ReadInt32(48196) <> 0, dq(StringTable.GetString(89914))))
                PricesIncludeTax = CBool(IIf(IsDBNull(dq(StringTable.GetString(77556))), EmbeddedData.ReadInt32(48200) <> 0, dq(StringTable.GetString(77556))))
                ShowTaxes = CBool(IIf(IsDBNull(dq(StringTable.GetString(89949))), EmbeddedData.ReadInt32(48204) <> 0, dq(StringTable.GetString(89949))))
                UseBarcodeScanner = CBool(IIf(IsDBNull(dq(StringTable.GetString(89974))), EmbeddedData.ReadInt32(48208) <> 0, dq(StringTable.GetString(89974))))
                PrecisionDigits = CInt(IIf(IsDBNull(dq(StringTable.GetString(90023))), EmbeddedData.ReadInt32(48212), dq(StringTable.GetString(90023))))
            End If
            dq.Close()

            ' This query and the next two share one shape: a text, plus BusinessName and
            ' BusinessCode, plus a closing text. Each reads the same column and compares it with
            ' the same string, so exactly one of the two fallback values is chosen.
            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90056) & BusinessName & BusinessCode & StringTable.GetString(5495))
            If dq.Read Then
                If IsDBNull(dq(StringTable.GetString(90214))) Then
                    PrintTicket = EmbeddedData.ReadInt32(48216) <> 0
                Else
                    PrintTicket = CBool(IIf(dq(StringTable.GetString(90214)) = StringTable.GetString(25911), EmbeddedData.ReadInt32(48224) <> 0, EmbeddedData.ReadInt32(48228) <> 0))
                End If
            End If
            dq.Close()

            ' Same lookup pattern as above, feeding BoletaByDefault.
            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90225) & BusinessName & BusinessCode & StringTable.GetString(5495))
            If dq.Read Then
                If IsDBNull(dq(StringTable.GetString(90214))) Then
                    BoletaByDefault = EmbeddedData.ReadInt32(48232) <> 0
                Else
                    BoletaByDefault = CBool(IIf(dq(StringTable.GetString(90214)) = StringTable.GetString(25911), EmbeddedData.ReadInt32(48240) <> 0, EmbeddedData.ReadInt32(48244) <> 0))
                End If
            End If
            dq.Close()

            ' Same lookup pattern again, feeding OpenCashDrawer.
            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90385) & BusinessName & BusinessCode & StringTable.GetString(5495))
            If dq.Read Then
                If IsDBNull(dq(StringTable.GetString(90214))) Then
                    OpenCashDrawer = EmbeddedData.ReadInt32(48248) <> 0
                Else
                    OpenCashDrawer = CBool(IIf(dq(StringTable.GetString(90214)) = StringTable.GetString(25911), EmbeddedData.ReadInt32(48256) <> 0, EmbeddedData.ReadInt32(48260) <> 0))
                End If
            End If
            dq.Close()

            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90539))
            If dq.Read Then
                IsInitialized = CBool(dq(StringTable.GetString(90689)))
                LicenseKey = CStr(IIf(IsDBNull(dq(StringTable.GetString(90720))), StringTable.GetString(1771), dq(StringTable.GetString(90720))))
                ' The If expression maps a null column to 1 and any other value to 0, and compares
                ' that with a stored number. The branch therefore depends only on whether the
                ' column is null.
                If If(IsDBNull(dq(StringTable.GetString(5498))), 1, 0) = EmbeddedData.ReadInt32(48264) Then
                    ModeText = CStr(dq(StringTable.GetString(5498)))
                    ' A function is called late-bound, by name, on the type whose handle
                    ' VisualBasicStringsHolder returns. Its single argument is the column value.
                    Dim stringsType As Type = Type.GetTypeFromHandle(VisualBasicStringsHolder.GetTypeHandle())
                    Dim functionName As String = StringTable.GetString(90751)
                    Dim firstArgs As Object() = ObjectArrayFactory.CreateArray(EmbeddedData.ReadInt32(48268))
                    firstArgs(EmbeddedData.ReadInt32(48272)) = dq(StringTable.GetString(5498))
                    ' firstMatch holds the Object result of comparing the late-bound result with a
                    ' string. It is combined with Or in the second test below.
                    Dim firstMatch As Object = NewLateBinding.LateGet(Nothing, stringsType, functionName, firstArgs, Nothing, Nothing, BoolArrayHolder.Instance) = StringTable.GetString(24778)
                    Dim secondType As Type = Type.GetTypeFromHandle(VisualBasicStringsHolder.GetTypeHandle())
                    Dim secondName As String = StringTable.GetString(90751)
                    Dim secondArgs As Object() = ObjectArrayFactory.CreateArray(EmbeddedData.ReadInt32(48280))
                    secondArgs(EmbeddedData.ReadInt32(48284)) = dq(StringTable.GetString(5498))
                    ' If either comparison succeeds, UseExtendedReports is set. When neither
                    ' succeeds, the flag keeps its earlier value.
                    If CBool(firstMatch Or NewLateBinding.LateGet(Nothing, secondType, secondName, secondArgs, Nothing, Nothing, BoolArrayHolder.Instance) = StringTable.GetString(90762)) Then
                        UseExtendedReports = EmbeddedData.ReadInt32(48292) <> 0
                    End If
                End If
            End If
            dq.Close()

            ' When this query returns any row, both flags are assigned without reading a column.
            ' UseExtendedReports is assigned here after the block above, so this value is the one
            ' that remains.
            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90773))
            If dq.Read Then
                ShowWarnings = EmbeddedData.ReadInt32(48296) <> 0
                UseExtendedReports = EmbeddedData.ReadInt32(48300) <> 0
            End If
            dq.Close()

            ' The counter and center code come from the row for this point of sale.
            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(90907) & _Puntv & StringTable.GetString(5495))
            If dq.Read Then
                ' Neither column is null-checked, so a null makes CLng or CStr throw.
                ReceiptCounter = CLng(dq(StringTable.GetString(27669)))
                CenterCode = CStr(dq(StringTable.GetString(91053)))
            End If
            dq.Close()

            ' These three helpers take the same connection. Their results go straight into
            ' globals.
            ItemSortOrder = EnsureRemoteValue(Conexion)
            AllowNegativeStock = IsTicketbaiActive(Conexion)
            LinePerProduct = IsDeviceEnabled(Conexion)

            tSql = StringTable.GetString(91070) & _Puntv & StringTable.GetString(5495)
            dq = Conexion.ConsultaBD_DataTableReader(tSql)
            If dq.Read Then
                DefaultCurrency = CStr(IIf(IsDBNull(dq(StringTable.GetString(91544))), "", dq(StringTable.GetString(91544))))
                ' The fallback is a string, and CInt parses it into a number. A non-numeric string
                ' there would throw.
                InvoiceSequence = CInt(IIf(IsDBNull(dq(StringTable.GetString(91563))), StringTable.GetString(91590), dq(StringTable.GetString(91563))))
                TaxIdentifier = CStr(IIf(IsDBNull(dq(StringTable.GetString(91595))), "", dq(StringTable.GetString(91595))))
                BankAccount = CStr(IIf(IsDBNull(dq(StringTable.GetString(91626))), "", dq(StringTable.GetString(91626))))
            End If
            dq.Close()

            ' These four helpers take no arguments. They run after the point-of-sale queries
            ' above.
            ViewerConnected = TryConnectVisor()
            WarningThreshold = GetDefaultCounter()
            ReorderLevel = GetSecondaryCounter()
            MaxDiscountPercent = GetTertiaryCounter()

            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(91639))
            If dq.Read Then
                ' The outer reader is closed before dq is reassigned, so the second query's reader
                ' replaces it. The Close after this block closes whichever reader dq holds at that
                ' point.
                If dq(StringTable.GetString(91775)) > EmbeddedData.ReadInt32(48304) Then
                    dq.Close()
                    dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(91802))
                    If dq.Read Then
                        ' EnableAudit is only ever set here. If the count is too low, or the value
                        ' does not match, EnableAudit is left as it was.
                        If dq(StringTable.GetString(50259)) = StringTable.GetString(25911) Then
                            EnableAudit = EmbeddedData.ReadInt32(48316) <> 0
                        End If
                    End If
                End If
            End If
            dq.Close()

            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(91956) & BusinessName & BusinessCode & StringTable.GetString(5495))
            If dq.Read Then
                ' SectionsMovementEnabled is chosen by comparing the column with a stored number,
                ' with no null check.
                SectionsMovementEnabled = CBool(IIf(dq(StringTable.GetString(92067)) = EmbeddedData.ReadInt32(48320), EmbeddedData.ReadInt32(48328) <> 0, EmbeddedData.ReadInt32(48332) <> 0))
            End If
            dq.Close()

            dq = Conexion.ConsultaBD_DataTableReader(StringTable.GetString(92104))
            If dq.Read Then
                ' A null value leaves SaleDateEditable unchanged. It is only set on a matching value
                ' here, or when there is no row at all.
                If If(IsDBNull(dq(StringTable.GetString(50259))), 1, 0) = EmbeddedData.ReadInt32(48336) Then
                    ' The column's string form must be longer than a stored length before it is
                    ' compared with the string in the next line.
                    If dq(StringTable.GetString(50259)).ToString().Length > EmbeddedData.ReadInt32(48340) Then
                        If dq(StringTable.GetString(50259)).ToString() = StringTable.GetString(25911) Then
                            SaleDateEditable = EmbeddedData.ReadInt32(48352) <> 0
                        End If
                    End If
                End If
            Else
                ' This branch runs only when the query returns no row.
                SaleDateEditable = EmbeddedData.ReadInt32(48356) <> 0
            End If
            dq.Close()

            ' ConexionNet wraps the connection object held inside Conexion, so the scheme checks
            ' use the same database.
            conNet = New ConexionNet(Conexion._conexion)
            TicketBaiActive = FuncionesComunes.TieneActivadoTicketbai(conNet)
            ' Loading data and checking pending submissions only happen when the scheme is active.
            ' When it is not, TicketBaiPendingSends keeps its prior value, and VeriFactuPendingSends below does the
            ' same.
            If TicketBaiActive Then
                FuncionesComunes.CargarDatosTicketBai(conNet)
                TicketBaiPendingSends = FuncionesComunes.EnviosPendientesTicketBai(conNet)
            End If
            ' The second scheme is checked whether or not the first is active.
            VeriFactuActive = FuncionesComunes.TieneActivadoVeriFactu(conNet)
            If VeriFactuActive Then
                FuncionesComunes.CargarDatosVeriFactu(conNet)
                VeriFactuPendingSends = FuncionesComunes.EnviosPendientesVeriFactu(conNet)
            End If
            ' The flag loaders run last, after every setting above has been assigned.
            LoadFirstRunFlag()
            LoadFlags()
        End Sub
    End Module
End Namespace
