' Module-wide state shared by the rest of the program: open database connections, resize and
' colour helpers, language, colours, company and client codes, and the locale string that selects
' a connection name and panel visibility. Small query helpers build SQL text by concatenating
' their numeric arguments and run it through a ConexionBD. Each helper reads at most the first row
' of the result and closes the reader before returning. Helpers that parse LookupTable, LookupKey
' or a table code need those strings to hold whole numbers first.
Imports Stock
Imports Utilidades
Imports Buscar
Namespace Global.Core
Friend Module AppState

    ''' <summary>
    ''' Product values fixed once in the constructor; every property is read-only, so a record never
    ''' changes after creation.
    ''' </summary>
    Public Class ProductRecord
        Private _code As String
        Private _name As String
        Private _description As String
        Private _category As String
        Private _unit As String
        Private _reference As String
        Private _notes As String

        Private _price As Double
        Public Sub New(ByVal code As String,
                       ByVal name As String,
                       ByVal description As String,
                       ByVal category As String,
                       ByVal unit As String,
                       ByVal reference As String,
                       ByVal notes As String,
                       ByVal price As Double)

            _code = code
            _name = name

            _description = description
            _category = category
            _unit = unit
            _reference = reference
            _notes = notes

            _price = price

        End Sub
        Public ReadOnly Property Code As String
            Get
                Return _code
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return _description
            End Get
        End Property

        Public ReadOnly Property Category As String
            Get
                Return _category
            End Get
        End Property

        Public ReadOnly Property Unit As String
            Get
                Return _unit
            End Get
        End Property

        Public ReadOnly Property Reference As String
            Get
                Return _reference
            End Get
        End Property

        Public ReadOnly Property Notes As String
            Get
                Return _notes
            End Get
        End Property

        Public ReadOnly Property Price As Double
            Get
                Return _price
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Module fields are shared program-wide, so any form that replaces or closes these connections
    ''' affects every other user of them.
    ''' </summary>
    Public MainConnection, BackupConnection As OleDb.OleDbConnection
    Public Resizer As Redimensionar
    Public Colorizer As Colorear

    Public Language As Utilidades.Idiomas
    Public Const Option1 As Integer = 1
    Public Const Option2 As Integer = 2
    Public Const Option3 As Integer = 3
    Public Const Option4 As Integer = 4
    Public Const Option5 As Integer = 5
    Public Const Option6 As Integer = 6
    Public Const Option7 As Integer = 7
    Public Const Option8 As Integer = 8
    Public Const Option9 As Integer = 9
    Public Const Option10 As Integer = 10

    ''' <summary>
    ''' Evaluated once when the module is first used; true whenever the configured number is
    ''' anything other than zero.
    ''' </summary>
    Public FeatureEnabled As Boolean = EmbeddedResourceReader.GetConfigNumber(17820) <> 0

    Public PrimaryColor, SecondaryColor As Color
    ' Color de seleccion en GetGrid y Color de Revision
    Public PendingItems As List(Of Object)
    ' Esta Lista se utiliza para alojar Campos que se Guardan desde el DataGridFact
    Public Sub ApplyPanelVisibility(ByVal panel As Panel)

        ' String.Contains on a Nothing CurrentLocale throws, so CurrentLocale must be set before
        ' this runs; the panel is only ever hidden here, never made visible again.
        If CurrentLocale.Contains("SQL") Then
            panel.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Maps CurrentLocale to a name; several locales share the same result (for example "SQLLGR",
    ''' "SQLEdp" and "SQLREI" all give "conexion"), and any unlisted or licence-less locale yields
    ''' "NO", which callers can test for.
    ''' </summary>
    Friend Function GetLocalizedText() As String

        Select Case CurrentLocale
            Case "SDKIndividual" : Return "ConexionCodigo"
            Case "SDKcedk" : Return "conexion"
            Case "SDKlgr" : Return "conexionLGR"
            Case "SDKdel" : Return "conex_delta"
            Case "SDKgauge" : Return "conex_gauge"
            Case "SDKedp" : Return "conex_edp"
            Case "SDKccl" : Return "ConexionCCL"
            Case "SDKrei" : Return "ConexionREI"
            Case "SDKidr" : Return "conex_idr"
            Case "SQLSoldedorInd" : Return "ConexionCodigoBRAVIRIX"
            Case "SQLBravirix" : Return "conexionBRAVIRIX"
            Case "SQLBravirixJalnovel" : Return "conexionBRAVIRIXJalnovel"
            Case "SQLLGRInd" : Return "conexionLGR"
            Case "SQLLGR" : Return "conexion"
            Case "SQLObveVio" : Return "conexion"
            Case "SQLEvtetorp" : Return "ConexionOpcionesAguila"
            Case "SQLEvtetor" : Return "ConexionAguilaLibro"
            Case "SQLAguilaNat" : Return "ConexionAguilaNat"
            Case "SQLDelta" : Return "conex_delta"
            Case "SQLGauge" : Return "conex_gauge"
            Case "SQLEdp" : Return "conexion"
            Case "SQLEdpInd" : Return "conexIndividual"
            Case "SQLCCl" : Return "conexion"
            Case "SQLREI" : Return "conexion"
            Case "SQLIdr" : Return "conexion"
            Case "SQLDrabedor" : Return "conexion"
            Case "NO LICENCIA"
                Return "NO"
            Case Else
                Return "NO"
        End Select
    End Function
#Region "Pedidos Web"
    ''' <summary>
    ''' LookupTable and LookupKey are parsed as Long in UpdateButtonEnabled, so they must hold
    ''' digits only; CurrentLocale drives GetLocalizedText and ApplyPanelVisibility.
    ''' </summary>
    Public LookupTable, LookupKey, ConfigPath, ConnectionString, CurrentLocale As String ' Codigos de Empresa, Motivo, Delegacion y Cliente de Pedidos Web y tipo de SDK
#End Region
#Region "Conexiones"
    ''' <summary>
    ''' Returns "CODIGO-Nombre" from the first matching table row, ordered by Nombre, or an empty
    ''' string when the product is not in that table; for example code 42 in a table named
    ''' "Tornillos" gives "42-Tornillos".
    ''' </summary>
    Friend Function GetLookupValue(ByVal db As Utilidades.ConexionBD, ByVal productCode As Long, ByVal tableCode As String) As String
        Dim result As String = ""
        ' A non-numeric tableCode makes Long.Parse throw before any query runs; the invariant
        ' culture keeps parsing independent of regional settings.
        Dim sql As String = "SELECT Codigos.CODIGO, Tablas.Nombre  FROM TCodigos Codigos " &
            " JOIN TCodigosTablas CodigosTablas ON Codigos.CODIGO=CodigosTablas.CODIGO " &
            " JOIN TTablas Tablas ON CodigosTablas.CODTABLA= Tablas.CODTABLA " &
            " WHERE Codigos.CODIGO = " & productCode &
            " AND  CodigosTablas.CODTABLA = " & Long.Parse(tableCode, Globalization.CultureInfo.InvariantCulture) &
            " ORDER BY Tablas.Nombre"
        Dim reader As System.Data.DataTableReader = db.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            result = reader("CODIGO") & "-" & reader("Nombre")
        End If
        reader.Close()
        Return result
    End Function
    ''' <summary>
    ''' Same lookup as the overload above, but also returns the average cost through averageCost by
    ''' joining codigos_total on both product and company.
    ''' </summary>
    Friend Function GetLookupValue(ByVal db As Utilidades.ConexionBD, ByVal productCode As Long, ByVal tableCode As String, ByRef averageCost As Double) As String
        ' Reset first so a caller sees 0 whenever no row matches.
        averageCost = 0
        Dim result As String = ""
        Dim sql As String = "SELECT Codigos.CODIGO, Tablas.Nombre,codigos_total.imp_coste_medio  FROM TCodigos Codigos " &
            " JOIN TCodigosTablas CodigosTablas ON Codigos.CODIGO=CodigosTablas.CODIGO " &
            " JOIN codigos_total ON codigos.codigo = codigos_total.cod_producto and CodigosTablas.Empresa=codigos_total.empresa  " &
            " JOIN TTablas Tablas ON CodigosTablas.CODTABLA= Tablas.CODTABLA" &
            " WHERE Codigos.CODIGO = " & productCode &
            " AND  CodigosTablas.CODTABLA = " & Long.Parse(tableCode, Globalization.CultureInfo.InvariantCulture) &
            " ORDER BY Tablas.Nombre"
        Dim reader As System.Data.DataTableReader = db.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            result = reader("CODIGO") & "-" & reader("Nombre")
            averageCost = reader("imp_coste_medio")
        End If
        reader.Close()
        Return result
    End Function
    ''' <summary>
    ''' Reads the average cost of a product from codigos_total without filtering by company, so with
    ''' several companies the first row returned decides the value.
    ''' </summary>
    Friend Function GetAmount(ByVal db As Utilidades.ConexionBD, ByVal productCode As Long) As Double
        Dim amount As Double = 0
        Dim sql As String = "SELECT imp_coste_medio FROM codigos_total WHERE cod_producto = " & productCode

        Dim reader As System.Data.DataTableReader = db.ConsultaBD_DataTableReader(sql)
        If reader.Read() Then
            ' A NULL cost becomes 0, so a product with no recorded cost and a missing product both
            ' return 0.
            amount = IIf(IsDBNull(reader("imp_coste_medio")), 0, reader("imp_coste_medio"))
        End If
        reader.Close()
        Return amount
    End Function
#End Region
#Region "Funciones"
    ''' <summary>
    ''' Only enables the button, never disables it: the caller's current state is left alone unless
    ''' the "Consultas" value for this company, supplier and entity equals 1.
    ''' </summary>
    Friend Sub UpdateButtonEnabled(ByVal db As Utilidades.ConexionBD, ByVal button As Button)
        Dim sql As String = "SELECT Consultas FROM TComprasPedWebSDK WHERE Empresa = " & Long.Parse(LookupTable, Globalization.CultureInfo.InvariantCulture) & " AND CodProveedor = " & Long.Parse(LookupKey, Globalization.CultureInfo.InvariantCulture) & " AND Entidad='Botón de Ver Pedido Web'"
        Dim reader As DataTableReader = db.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            If reader("Consultas") = 1 Then
                button.Enabled = True
            End If
        End If
        reader.Close()
    End Sub
    ''' <summary>
    ''' Returns the Nombre of the 'TC' item with this code, or an empty string when none exists.
    ''' </summary>
    Friend Function GetDescription(ByVal db As Utilidades.ConexionBD, ByVal itemCode As Long) As String
        Dim result As String = ""
        Dim sql As String = "SELECT Nombre FROM partidas where codigo = " & itemCode & " and tipo = 'TC' Order By codigo"
        Dim reader As System.Data.DataTableReader = db.ConsultaBD_DataTableReader(sql)
        If reader.Read Then
            result = reader("nombre")
        End If
        reader.Close()
        Return result
    End Function
#End Region
End Module
End Namespace
