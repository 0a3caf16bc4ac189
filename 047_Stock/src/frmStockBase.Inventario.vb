' Per-article lookups and the inventory-start action for the stock form. Each lookup appends the
' article id to a pooled query, reads only the first row and substitutes a resource-stored default
' when the row or column is missing. The inventory button asks for confirmation, then runs two
' database writes stamped with today's date, updates local settings and logs an incident, in that
' order. Only after all of these does it clear the form. Two nested classes each hold five text
' values fixed at construction.
Imports Core

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on Shown rather than Load because Focus does nothing on a control that is not yet
    ''' visible, so the name box would not get the caret.
    ''' </summary>
    Private Sub FocusNameOnLoad(sender As Object, e As EventArgs) Handles Me.Shown
        txtnombre.Focus()
    End Sub

#Region "Carga de forma"
    ''' <summary>
    ''' Keeps the Double default when the query returns no row, but uses a different Int32 resource
    ''' when the row exists and the column is DBNull. IIf evaluates both branches, so the column is
    ''' always read and the result is converted from Object to Double.
    ''' </summary>
    Private Function GetUnitPrice(ByVal IdArticulo As Long) As Double
        Dim Precio As Double = EmbeddedResourceReader.ReadDouble(14044)
        Dim SQL As String = StringPool.GetString(36170) & IdArticulo

        ' Only the first row is consulted and the reader is closed before returning, so extra rows
        ' are ignored.
        Dim DT As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)

        If DT.Read Then
            Precio = IIf(IsDBNull(DT(StringPool.GetString(36261))), EmbeddedResourceReader.ReadInt32(14052), DT(StringPool.GetString(36261)))
        End If
        DT.Close()
        Return Precio

    End Function

    ''' <summary>
    ''' Same pattern as GetUnitPrice with its own query and defaults. The column key is the one
    ''' GetFieldValue also reads, so both return the same named column from different queries.
    ''' </summary>
    Private Function GetUnitCost(ByVal IdArticulo As Long) As Double
        Dim CosteRef As Double = EmbeddedResourceReader.ReadDouble(14056)
        Dim SQL As String = StringPool.GetString(36276) & IdArticulo

        Dim DT As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)

        If DT.Read Then
            CosteRef = IIf(IsDBNull(DT(StringPool.GetString(4792))), EmbeddedResourceReader.ReadInt32(14064), DT(StringPool.GetString(4792)))
        End If
        DT.Close()
        Return CosteRef

    End Function

    ''' <summary>
    ''' Single quotes in Fecha are doubled before it is placed between the fixed fragments, so an
    ''' apostrophe cannot end the SQL literal early. The date text is otherwise passed as given.
    ''' </summary>
    Private Function GetFieldValue(ByVal IdArticulo As Long, ByVal Fecha As String) As Double
        Dim CosteFab As Double
        Dim SQL As String = StringPool.GetString(36363) & IdArticulo & StringPool.GetString(36472) & Replace(Fecha, "'", "''") & StringPool.GetString(24999)

        Dim DT As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)
        ' Unlike the IIf lookups, a missing row and a null column get two separate defaults here.
        ' Only the chosen branch is evaluated.
        If DT.Read Then
            If IsDBNull(DT(StringPool.GetString(4792))) = True Then
                CosteFab = EmbeddedResourceReader.ReadDouble(14092)
            Else
                CosteFab = DT(StringPool.GetString(4792))
            End If
        Else
            CosteFab = EmbeddedResourceReader.ReadDouble(14100)
        End If

        DT.Close()
        Return CosteFab

    End Function

    ''' <summary>
    ''' Same first-row, default-on-null pattern as the other lookups, with its own query, column and
    ''' resource defaults.
    ''' </summary>
    Private Function GetMinimumStock(ByVal IdArticulo As Long) As Double
        Dim Coste As Double = EmbeddedResourceReader.ReadDouble(14108)
        Dim SQL As String = StringPool.GetString(36511) & IdArticulo

        Dim DT As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)

        If DT.Read Then
            Coste = IIf(IsDBNull(DT(StringPool.GetString(36600))), EmbeddedResourceReader.ReadInt32(14116), DT(StringPool.GetString(36600)))
        End If
        DT.Close()
        Return Coste

    End Function

#End Region


#Region "Obtener ultimo escandallo"

    ''' <summary>
    ''' Returns the first row's column value, the Int32 default if that value is null, or the Double
    ''' default if no row comes back.
    ''' </summary>
    Private Function GetCurrentStock(ByVal IdArticulo As Long) As Double
        Dim StockInicial As Double = EmbeddedResourceReader.ReadDouble(14120)
        Dim SQL As String = StringPool.GetString(36613) & IdArticulo

        Dim DT As DataTableReader = _database.ConsultaBD_DataTableReader(SQL)

        If DT.Read Then
            StockInicial = IIf(IsDBNull(DT(StringPool.GetString(33281))), EmbeddedResourceReader.ReadInt32(14128), DT(StringPool.GetString(33281)))
        End If
        DT.Close()
        Return StockInicial

    End Function
#End Region

#Region "Inventario"
    Private Sub ValidateNumericKey(sender As Object, e As KeyPressEventArgs) _
  Handles txtCoste.KeyPress, _
          txtPrecio.KeyPress

        ' A new checker is built on every keystroke. Whatever character it returns replaces the
        ' typed key, and a returned character is what the box receives.
        Dim Comprobacion As New Utilidades.Comprobaciones
        e.KeyChar = Comprobacion.textoNumerico(e.KeyChar, sender, _decimalPlaces)
    End Sub

    Private Sub ShowInventoryAlert(sender As Object, e As EventArgs) _
        Handles cmdComenzarInventario.Click
        Dim Resultado As New frmAvisoInventario
        Dim SQL, strResultado As String
        Dim iRes As Long

        ' Every write below runs only when the dialog result equals the stored value. Any other
        ' result leaves the database and the form untouched.
        If Resultado.ShowDialog = EmbeddedResourceReader.ReadInt32(14132) Then
            iRes = EmbeddedResourceReader.ReadInt32(14136)
            ' ToShortDateString follows the current culture, so the date text inside both
            ' statements changes with the machine's regional settings.
            SQL = StringPool.GetString(36728) & EmbeddedResourceReader.ReadInt32(14152) & StringPool.GetString(37510) & Date.Now.ToShortDateString & StringPool.GetString(37609)
            iRes = _database.GrabacionBD(SQL)
            SQL = StringPool.GetString(37676) & Date.Now.ToShortDateString & StringPool.GetString(38554)
            iRes = _database.GrabacionBD(SQL)

            ' The setting value is built from four pooled fragments appended in order. The Int32
            ' resources compared with zero become the Boolean flags of Update_BD_Local.
            strResultado = StringPool.GetString(38619)
            strResultado += StringPool.GetString(38640)
            strResultado += StringPool.GetString(38689)
            strResultado += StringPool.GetString(38714)

            _database.Update_BD_Local(StringPool.GetString(38737), strResultado, "", EmbeddedResourceReader.ReadInt32(14168) <> 0, "", EmbeddedResourceReader.ReadInt32(14172) <> 0, "", "", "", EmbeddedResourceReader.ReadInt32(14176))

            ' The first two checks upper-case the locale before searching, while the last two are
            ' case-sensitive. Because Or does not short-circuit, all four checks are evaluated.
            If UCase(AppState.CurrentLocale).Contains(StringPool.GetString(855)) Or UCase(AppState.CurrentLocale).Contains(StringPool.GetString(910)) Or _
                AppState.CurrentLocale.Contains(StringPool.GetString(891)) Or AppState.CurrentLocale.Contains(StringPool.GetString(876)) Then
                ' For matching locales, a second setting key receives only the first of the four
                ' fragments.
                strResultado = StringPool.GetString(38619)
                _database.Update_BD_Local(StringPool.GetString(38756), strResultado, "", EmbeddedResourceReader.ReadInt32(14180) <> 0, "", EmbeddedResourceReader.ReadInt32(14184) <> 0, "", "", "", EmbeddedResourceReader.ReadInt32(14188))
            End If

            ' The incident carries _pageIndex and a message timestamped with a pooled format
            ' string.
            _database.GenerarIncidencia(StringPool.GetString(38787), "", "", "", EmbeddedResourceReader.ReadInt32(14192), _pageIndex, StringPool.GetString(38820) & Date.Now.ToString(StringPool.GetString(38945)))

            ' The reset comes last, so a failure in an earlier write leaves the form's current
            ' values in place.
            ResetForm()
        End If

    End Sub

#End Region

    Private Sub ClearPositiveCounter(sender As Object, e As EventArgs) _
        Handles txt_udCI.TextChanged, text_Unidades.TextChanged
        ' Both property reads are late-bound, so any control wired to this handler must expose
        ' these members; a value that does not convert to a number is left as it is.
        If CallByName(CallByName(sender, StringPool.GetString(38966), CallType.Get), StringPool.GetString(38975), CallType.Get) > EmbeddedResourceReader.ReadInt32(14204) Then
            ' AndAlso stops the CDbl conversion from ever seeing a non-numeric value. The property
            ' is cleared only when it parses and exceeds the Double threshold.
            If IsNumeric(CallByName(sender, StringPool.GetString(38966), CallType.Get)) AndAlso CDbl(CallByName(sender, StringPool.GetString(38966), CallType.Get)) > EmbeddedResourceReader.ReadDouble(14216) Then
                CallByName(sender, StringPool.GetString(38966), CallType.Let, "")
            End If
        End If
    End Sub

    Private Sub LocucionVoz1_Load(sender As Object, e As EventArgs) Handles LocucionVoz1.Load
    End Sub

    ''' <summary>
    ''' Immutable holder of five strings set only by the constructor. Quantity stays text and is
    ''' never parsed here.
    ''' </summary>
    Private Class InventoryRow
        Private _code As String
        Private _description As String
        Private _unit As String
        Private _quantity As String
        Private _notes As String

        Public Sub New(ByVal codeText As String, ByVal descriptionText As String, ByVal unitText As String, ByVal quantityText As String, ByVal notesText As String)
            _code = codeText
            _description = descriptionText
            _unit = unitText
            _quantity = quantityText
            _notes = notesText
        End Sub

        Public ReadOnly Property Code As String
            Get
                Return _code
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _description
            End Get
        End Property

        Public ReadOnly Property Unit As String
            Get
                Return _unit
            End Get
        End Property

        Public ReadOnly Property Quantity As String
            Get
                Return _quantity
            End Get
        End Property

        Public ReadOnly Property Notes As String
            Get
                Return _notes
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape and members as InventoryRow, but it is a separate type, so an instance of one
    ''' cannot be used where the other is expected.
    ''' </summary>
    Private Class InventoryEntry
        Private _code As String
        Private _description As String
        Private _unit As String
        Private _quantity As String
        Private _notes As String

        Public Sub New(ByVal codeText As String, ByVal descriptionText As String, ByVal unitText As String, ByVal quantityText As String, ByVal notesText As String)
            _code = codeText
            _description = descriptionText
            _unit = unitText
            _quantity = quantityText
            _notes = notesText
        End Sub

        Public ReadOnly Property Code As String
            Get
                Return _code
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _description
            End Get
        End Property

        Public ReadOnly Property Unit As String
            Get
                Return _unit
            End Get
        End Property

        Public ReadOnly Property Quantity As String
            Get
                Return _quantity
            End Get
        End Property

        Public ReadOnly Property Notes As String
            Get
                Return _notes
            End Get
        End Property
    End Class
End Class
