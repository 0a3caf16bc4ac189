' Holds the application-wide state of the till program as module-level fields: open connections,
' the current sale, display helpers, document-type codes, colors and many option flags. Several of
' these fields take their starting values from EmbeddedData and StringTable when the module is
' first used. Four routines fill some of those fields, or the caller's variables, from database
' queries. ValidateCompanyData and ValidateLicense query through the shared Database object, so it
' must be assigned first. LoadCompanyInfo opens its own Jet connection, and LoadMigrationSettings
' uses whichever ConexionBD the caller passes in.
Imports Caja
Namespace Global.App
Partial Module AppGlobals
    Public Connection As OleDb.OleDbConnection
    ''' <summary>
    ''' Shared query helper used by ValidateCompanyData and ValidateLicense; it must be assigned
    ''' before either runs, or those calls fail with a null reference.
    ''' </summary>
    Public Database As Utilidades.ConexionBD
    Public CurrentSale As Caja.Venta
    Public FormResizer As Utilidades.Redimensionar
    Public InitialVariables As New Utilidades.VariablesIniciales
    Public BusinessName As String
    Public BusinessCode As String
    Public DocumentPrefix As String
    Public DeviceId As String
    Public LanguageCode As String
    Public Languages As Utilidades.Idiomas
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''  OPCIONES  '''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public SecondaryConnection As Data.OleDb.OleDbConnection
    Public Viewer As Visor.utVisor
    ''' <summary>
    ''' Short codes that identify document kinds. Each credit variant is its base code with a
    ''' leading "C": for example, "B" becomes "CB", "SF" becomes "CSF" and "PSPA" becomes "CPSPA".
    ''' </summary>
    Public Const SimpleDocument As String = "S"
    Public Const PaymentDocument As String = "P"
    Public Const InvoiceDocument As String = "F"
    Public Const PaymentSplitDocument As String = "PSPA"
    Public Const BoletaDocument As String = "B"
    Public Const BoletaInvoiceDocument As String = "BF"
    Public Const CreditBoleta As String = "CB"
    Public Const CreditBoletaInvoice As String = "CBF"
    Public Const SimpleInvoice As String = "SF"
    Public Const CreditSimpleInvoice As String = "CSF"
    Public Const CreditPaymentSplit As String = "CPSPA"
    Public Const TransferDocument As String = "TR"
    Public Const DirectDebitDocument As String = "DD"
    Private Coloring As Utilidades.Colorear
    ''' <summary>
    ''' Fields with an initializer get their starting value when the module is first accessed.
    ''' Fields without one start at their type's default (False, 0 or Nothing) until other code
    ''' assigns them.
    ''' </summary>
    Public DocumentType As String = StringTable.GetString(23272)
    Public SectionsMovementEnabled As Boolean = EmbeddedData.ReadInt32(50212) <> 0
    Public TouchItemType As Integer
    Public ProductName As String = StringTable.GetString(8650)
    Public MaxItems As Integer
    Public UsePrinter As Boolean = EmbeddedData.ReadInt32(50216) <> 0
    Public ShowPreview As Boolean = EmbeddedData.ReadInt32(50220) <> 0
    Public AllowDiscount As Boolean
    Public EnableBarcode As Boolean
    Public AutoPrint As Boolean
    Public Const InvoiceType As String = "FACTURA"
    Public Const ReceiptType As String = "BOLETA"
    Public CurrentSaleNumber As Long = EmbeddedData.ReadInt32(50224)
    Public CreditedSaleNumber As Long = EmbeddedData.ReadInt32(50228)
    Public PricesIncludeTax As Boolean
    Public CenterCode As String
    Private IsInitialized As Boolean
    Private LicenseKey As String
    Public DecimalPlaces As Integer = EmbeddedData.ReadInt32(50232)
    Public InsertFlag As Boolean = EmbeddedData.ReadInt32(50236) <> 0
    ''' <summary>
    ''' LoadMigrationSettings sets this together with InsertFlag; it starts as "" rather than
    ''' Nothing, so string comparisons on it are safe before that call.
    ''' </summary>
    Public CurrentUser As String = ""
    Private ReceiptCounter As Long = EmbeddedData.ReadInt32(50240)
    Private BasePrefix As String = ""
    Private PrintInvoices As Boolean = EmbeddedData.ReadInt32(50244) <> 0
    Public ShowTaxes As Boolean
    Public ItemSortOrder As String
    Public UseBarcodeScanner As Boolean = EmbeddedData.ReadInt32(50248) <> 0
    Public AllowNegativeStock As Boolean = EmbeddedData.ReadInt32(50252) <> 0
    Public ViewerConnected As Boolean
    Public ViewerFirstLine As String
    Public ViewerPort As String
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''   COLORES    ''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public CategoryColor0 As Color
    ''' <summary>
    ''' These colors have no initializer, so each holds the default Color value until other code
    ''' assigns it.
    ''' </summary>
    Public TitleColor As Color
    Public ButtonColor As Color
    Public BorderColor As Color
    Public BackgroundColor As Color
    Public DefaultLabelColor As Color
    Public SelectionColor As Color
    Public HighlightColor As Color
    Public CategoryColor1 As Color
    Public AlertColor As Color
    Public SuccessColor As Color
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public PendingItems As List(Of Object)

    Public PrecisionDigits As Integer = EmbeddedData.ReadInt32(50256)
    Public DefaultCurrency As String = ""

    Public InvoiceSequence As Integer = EmbeddedData.ReadInt32(50260)
    Public PrintTicket As Boolean = EmbeddedData.ReadInt32(50264) <> 0
    Public OpenCashDrawer As Boolean = EmbeddedData.ReadInt32(50268) <> 0
    Public TaxIdentifier As String = ""
    Public BankAccount As String = ""
    Public WarningThreshold As Integer

    Public ReorderLevel As Integer
    Public MaxDiscountPercent As Integer

    Public SaleMode As String

    Public UseExtendedReports As Boolean = EmbeddedData.ReadInt32(50272) <> 0
    Public ShowWarnings As Boolean = EmbeddedData.ReadInt32(50276) <> 0
    Public EnableAudit As Boolean = EmbeddedData.ReadInt32(50280) <> 0
    Public ModeText As String = StringTable.GetString(25898)
    Public AutoBackup As Boolean
    Public BackupIntervalDays As Long
    Public BackupPath As String
    Public ExportFolder As String
    Public LinePerProduct As Boolean = EmbeddedData.ReadInt32(50284) <> 0
    Public VeriFactuActive As Boolean = EmbeddedData.ReadInt32(50288) <> 0
    Public VeriFactuPendingSends As Boolean = EmbeddedData.ReadInt32(50292) <> 0
    Public TicketBaiActive As Boolean = EmbeddedData.ReadInt32(50296) <> 0
    Public TicketBaiPendingSends As Boolean = EmbeddedData.ReadInt32(50300) <> 0
    Public TpvCreditNoteNumber As Long = EmbeddedData.ReadInt32(50304)
    Public LastBackupTicks As Long = EmbeddedData.ReadInt32(50308)
    Public BoletaByDefault As Boolean
    ''' <summary>
    ''' CashierName and OwnerName start as "" so the Length checks in ValidateCompanyData work even
    ''' when its query returns no row.
    ''' </summary>
    Public CashierName As String = ""
    Public OwnerName As String = ""
    Public DiscountRate As Double = EmbeddedData.ReadDouble(50312)
    Public LastLoginTicks As Long = EmbeddedData.ReadInt32(50320)
    Public LastLoginUser As String = ""
    Public CreditNoteNumber As Long = EmbeddedData.ReadInt32(50324)
    Public PriceChangeRestricted As Boolean = EmbeddedData.ReadInt32(50328) <> 0
    Public DiscountChangeRestricted As Boolean = EmbeddedData.ReadInt32(50332) <> 0
    Public AutoUpdate As Boolean = EmbeddedData.ReadInt32(50336) <> 0
    Public EnableSounds As Boolean
    Public IsBackupEnabled As Boolean
    Public ReportHeader As String = StringTable.GetString(105949)
    Public ReportFooter As String = StringTable.GetString(105968)
    Public CustomerTaxId As String = ""
    Public SaleDateEditable As Boolean = EmbeddedData.ReadInt32(50340) <> 0


    ''' <summary>
    ''' Starts from a default result read from EmbeddedData. It replaces that result with a second
    ''' embedded value only when both OwnerName and CashierName are longer than their own embedded
    ''' minimum lengths. If the query returns no row, both names keep whatever they held before, so
    ''' an earlier load can still decide the outcome.
    ''' </summary>
    Public Function ValidateCompanyData() As Boolean
        PrepareCompanyCheck()
        Dim resultado As Boolean = EmbeddedData.ReadInt32(47896) <> 0
        Dim consulta As String = StringTable.GetString(88143)
        Dim dataReader As Data.DataTableReader = Database.ConsultaBD_DataTableReader(consulta)
        If dataReader.Read Then
            ' A DBNull column becomes "", which keeps the Length checks below from seeing Nothing.
            OwnerName = CStr(IIf(IsDBNull(dataReader(StringTable.GetString(88204))), "", dataReader(StringTable.GetString(88204))))
            CashierName = CStr(IIf(IsDBNull(dataReader(StringTable.GetString(88239))), "", dataReader(StringTable.GetString(88239))))
        End If
        dataReader.Close()
        ' Both comparisons are evaluated because And does not short-circuit; each name must pass
        ' its own threshold for the result to change.
        If OwnerName.Length > EmbeddedData.ReadInt32(47900) And CashierName.Length > EmbeddedData.ReadInt32(47904) Then resultado = EmbeddedData.ReadInt32(47908) <> 0
        Return resultado
    End Function

    ''' <summary>
    ''' Follows the same pattern as ValidateCompanyData, but for the single field CustomerTaxId. The
    ''' column name it reads uses the same StringTable entry as the OwnerName lookup above.
    ''' </summary>
    Public Function ValidateLicense() As Boolean
        PrepareLicenseCheck()
        Dim resultado As Boolean = EmbeddedData.ReadInt32(48040) <> 0
        Dim consulta As String = StringTable.GetString(89007)
        Dim dataReader As Data.DataTableReader = Database.ConsultaBD_DataTableReader(consulta)
        If dataReader.Read Then CustomerTaxId = CStr(IIf(IsDBNull(dataReader(StringTable.GetString(88204))), "", dataReader(StringTable.GetString(88204))))
        dataReader.Close()
        ' With no row returned, CustomerTaxId keeps its previous value, which starts as "", so
        ' this check uses whatever an earlier call left there.
        If CustomerTaxId.Length > EmbeddedData.ReadInt32(48044) Then resultado = EmbeddedData.ReadInt32(48048) <> 0
        Return resultado
    End Function

    ''' <summary>
    ''' Reads the first row of clientes with numaso=0; because of the descending order, this is the
    ''' row whose razonsocial sorts last. It uses its own connection to datos\Datos.mdb under the
    ''' startup folder, independent of Connection and Database. The BusinessCode parameter hides the
    ''' module field of the same name, so only the caller's variable changes.
    ''' </summary>
    Public Sub LoadCompanyInfo(ByRef taxId As String, ByRef BusinessCode As String)
        ' Both outputs are cleared first, so the caller receives empty strings when no row
        ' matches.
        taxId = ""
        BusinessCode = ""
        Dim consulta As String
        Dim dataReader As Data.DataTableReader
        Dim conexion As String = "provider=Microsoft.Jet.OLEDB.4.0; data source= " & Application.StartupPath & "\datos\Datos.mdb;"
        Dim cn As New System.Data.OleDb.OleDbConnection(conexion)
        Dim conexionBD As Utilidades.ConexionBD
        cn.Open()
        Try
            conexionBD = New Utilidades.ConexionBD(cn)
            consulta = "select * from clientes where numaso=0 order by  razonsocial desc"
            dataReader = conexionBD.ConsultaBD_DataTableReader(consulta)
            If dataReader.Read Then
                taxId = dataReader.Item("nit")
                BusinessCode = dataReader("razonsocial")
            End If
            dataReader.Close()
        Finally
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' The Database parameter hides the module-level Database, so the query runs on whichever
    ''' connection helper the caller supplies.
    ''' </summary>
    Public Sub LoadMigrationSettings(ByVal Database As Utilidades.ConexionBD)
        Dim dataReader As Data.DataTableReader
        Dim consulta As String


        ' Resetting before the query means that no row, a null valortexto, an empty one, or any
        ' value other than "T" or "F" all leave InsertFlag False and CurrentUser "".
        CurrentUser = ""
        InsertFlag = False
        consulta = _
            "Select valortexto, texto2 from maestro where numaso = 0 and codvar=10 "
        dataReader = Database.ConsultaBD_DataTableReader(consulta)
        If dataReader.Read Then
            If IsDBNull(dataReader("valortexto")) Then
                InsertFlag = False
                CurrentUser = ""
            Else
                If dataReader("valortexto") = "" Then
                    InsertFlag = False
                    CurrentUser = ""
                End If

                ' "T" and "F" are handled identically: both turn InsertFlag on and copy texto2
                ' into CurrentUser. For example, valortexto "F" with texto2 "abc" gives InsertFlag
                ' True and CurrentUser "abc".
                If dataReader("valortexto") = "T" Then
                    InsertFlag = True
                    CurrentUser = dataReader("texto2")
                End If

                If dataReader("valortexto") = "F" Then
                    InsertFlag = True
                    CurrentUser = dataReader("texto2")
                End If
            End If



        End If
        ' The reader is closed whether or not a row was found; a thrown exception before this
        ' point skips the close.
        dataReader.Close()

    End Sub

End Module
End Namespace
