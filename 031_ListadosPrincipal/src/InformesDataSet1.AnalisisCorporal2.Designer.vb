Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ListadoAnalisisCorporalDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoAnalisisCorporalRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitializeColumns2()
            Me.columnCliente = New Global.System.Data.DataColumn("Cliente", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCliente)
            Me.columnCTcompacta = New Global.System.Data.DataColumn("CTcompacta", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCTcompacta)
            Me.columnCTrelajada = New Global.System.Data.DataColumn("CTrelajada", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCTrelajada)
            Me.columnCTdesigual = New Global.System.Data.DataColumn("CTdesigual", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCTdesigual)
            Me.columnCTedema = New Global.System.Data.DataColumn("CTedema", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCTedema)
            Me.columnAdiposidad = New Global.System.Data.DataColumn("Adiposidad", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAdiposidad)
            Me.columnCEedematosa = New Global.System.Data.DataColumn("CEedematosa", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCEedematosa)
            Me.columnCEfibrosa = New Global.System.Data.DataColumn("CEfibrosa", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCEfibrosa)
            Me.columnCEesderotica = New Global.System.Data.DataColumn("CEesderotica", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCEesderotica)
            Me.columnCelulitisLoc = New Global.System.Data.DataColumn("CelulitisLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCelulitisLoc)
            Me.columnRTligera = New Global.System.Data.DataColumn("RTligera", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRTligera)
            Me.columnRTmedia = New Global.System.Data.DataColumn("RTmedia", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRTmedia)
            Me.columnRTfuerte = New Global.System.Data.DataColumn("RTfuerte", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRTfuerte)
            Me.columnRTmuscular = New Global.System.Data.DataColumn("RTmuscular", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRTmuscular)
            Me.columnRelajacionLoc = New Global.System.Data.DataColumn("RelajacionLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRelajacionLoc)
            Me.columnETblancas = New Global.System.Data.DataColumn("ETblancas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnETblancas)
            Me.columnETrosadas = New Global.System.Data.DataColumn("ETrosadas", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnETrosadas)
            Me.columnEstriasLoc = New Global.System.Data.DataColumn("EstriasLoc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEstriasLoc)
            Me.columnPeso = New Global.System.Data.DataColumn("Peso", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPeso)
            Me.columnPesoIdeal = New Global.System.Data.DataColumn("PesoIdeal", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPesoIdeal)
            Me.columnPesoDeseado = New Global.System.Data.DataColumn("PesoDeseado", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPesoDeseado)
            Me.columnCinturaInicio = New Global.System.Data.DataColumn("CinturaInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCinturaInicio)
            Me.columnCinturaFin = New Global.System.Data.DataColumn("CinturaFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCinturaFin)
            Me.columnCinturaCn = New Global.System.Data.DataColumn("CinturaCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCinturaCn)
            Me.columnCaderasInicio = New Global.System.Data.DataColumn("CaderasInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaderasInicio)
            Me.columnCaderasFin = New Global.System.Data.DataColumn("CaderasFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaderasFin)
            Me.columnCaderasCn = New Global.System.Data.DataColumn("CaderasCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaderasCn)
            Me.columnNalgasInicio = New Global.System.Data.DataColumn("NalgasInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNalgasInicio)
            Me.columnNalgasFin = New Global.System.Data.DataColumn("NalgasFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNalgasFin)
            Me.columnNalgasCn = New Global.System.Data.DataColumn("NalgasCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNalgasCn)
            Me.columnGluteoInicio = New Global.System.Data.DataColumn("GluteoInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGluteoInicio)
            Me.columnGluteoFin = New Global.System.Data.DataColumn("GluteoFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGluteoFin)
            Me.columnGluteoCn = New Global.System.Data.DataColumn("GluteoCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGluteoCn)
            Me.columnMuslosInicio = New Global.System.Data.DataColumn("MuslosInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMuslosInicio)
            Me.columnMuslosFin = New Global.System.Data.DataColumn("MuslosFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMuslosFin)
            Me.columnMuslosCn = New Global.System.Data.DataColumn("MuslosCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMuslosCn)
            Me.columnRodillasInicio = New Global.System.Data.DataColumn("RodillasInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRodillasInicio)
            Me.columnRodillasFin = New Global.System.Data.DataColumn("RodillasFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRodillasFin)
            Me.columnRodillasCn = New Global.System.Data.DataColumn("RodillasCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRodillasCn)
            Me.columnPantorrillasInicio = New Global.System.Data.DataColumn("PantorrillasInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPantorrillasInicio)
            Me.columnPantorrillasFin = New Global.System.Data.DataColumn("PantorrillasFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPantorrillasFin)
            Me.columnPantorrillasCn = New Global.System.Data.DataColumn("PantorrillasCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPantorrillasCn)
            Me.columnTobillosInicio = New Global.System.Data.DataColumn("TobillosInicio", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTobillosInicio)
            Me.columnTobillosFin = New Global.System.Data.DataColumn("TobillosFin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTobillosFin)
            Me.columnTobillosCn = New Global.System.Data.DataColumn("TobillosCn", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTobillosCn)
            Me.columnTejido = New Global.System.Data.DataColumn("Tejido", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTejido)
            Me.columnCliente.MaxLength = 80
            Me.columnCTcompacta.MaxLength = 4
            Me.columnCTrelajada.MaxLength = 4
            Me.columnCTdesigual.MaxLength = 4
            Me.columnCTedema.MaxLength = 4
            Me.columnAdiposidad.MaxLength = 100
            Me.columnCEedematosa.MaxLength = 4
            Me.columnCEfibrosa.MaxLength = 4
            Me.columnCEesderotica.MaxLength = 4
            Me.columnCelulitisLoc.MaxLength = 100
            Me.columnRTligera.MaxLength = 4
            Me.columnRTmedia.MaxLength = 4
            Me.columnRTfuerte.MaxLength = 4
            Me.columnRTmuscular.MaxLength = 4
            Me.columnRelajacionLoc.MaxLength = 100
            Me.columnETblancas.MaxLength = 4
            Me.columnETrosadas.MaxLength = 4
            Me.columnEstriasLoc.MaxLength = 100
            Me.columnCinturaInicio.MaxLength = 35
            Me.columnCinturaFin.MaxLength = 35
            Me.columnCinturaCn.MaxLength = 35
            Me.columnCaderasInicio.MaxLength = 35
            Me.columnCaderasFin.MaxLength = 35
            Me.columnCaderasCn.MaxLength = 35
            Me.columnNalgasInicio.MaxLength = 35
            Me.columnNalgasFin.MaxLength = 35
            Me.columnNalgasCn.MaxLength = 35
            Me.columnGluteoInicio.MaxLength = 35
            Me.columnGluteoFin.MaxLength = 35
            Me.columnGluteoCn.MaxLength = 35
            Me.columnMuslosInicio.MaxLength = 35
            Me.columnMuslosFin.MaxLength = 35
            Me.columnMuslosCn.MaxLength = 35
            Me.columnRodillasInicio.MaxLength = 35
            Me.columnRodillasFin.MaxLength = 35
            Me.columnRodillasCn.MaxLength = 35
            Me.columnPantorrillasInicio.MaxLength = 35
            Me.columnPantorrillasFin.MaxLength = 35
            Me.columnPantorrillasCn.MaxLength = 35
            Me.columnTobillosInicio.MaxLength = 35
            Me.columnTobillosFin.MaxLength = 35
            Me.columnTobillosCn.MaxLength = 35
            Me.columnTejido.MaxLength = 100
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewListadoAnalisisCorporalRow() As ListadoAnalisisCorporalRow
            Return CType(Me.NewRow,ListadoAnalisisCorporalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ListadoAnalisisCorporalRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ListadoAnalisisCorporalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent ListadoAnalisisCorporalRowChanged(Me, New ListadoAnalisisCorporalRowChangeEvent(CType(e.Row,ListadoAnalisisCorporalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent ListadoAnalisisCorporalRowChanging(Me, New ListadoAnalisisCorporalRowChangeEvent(CType(e.Row,ListadoAnalisisCorporalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent ListadoAnalisisCorporalRowDeleted(Me, New ListadoAnalisisCorporalRowChangeEvent(CType(e.Row,ListadoAnalisisCorporalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent ListadoAnalisisCorporalRowDeleting(Me, New ListadoAnalisisCorporalRowChangeEvent(CType(e.Row,ListadoAnalisisCorporalRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveListadoAnalisisCorporalRow(ByVal row As ListadoAnalisisCorporalRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ListadoAnalisisCorporal2DataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoAnalisisCorporal2Row)
        
        Private columnCliente As Global.System.Data.DataColumn
        
        Private columnCAdip As Global.System.Data.DataColumn
        
        Private columnLCel As Global.System.Data.DataColumn
        
        Private columnLAdi As Global.System.Data.DataColumn
        
        Private columnCTCCom As Global.System.Data.DataColumn
        
        Private columnCTCRel As Global.System.Data.DataColumn
        
        Private columnCTCDes As Global.System.Data.DataColumn
        
        Private columnCTCEde As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "ListadoAnalisisCorporal2"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ClienteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCliente
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property CAdipColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCAdip
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property LCelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLCel
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisCorporal2RowChanging As ListadoAnalisisCorporal2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisCorporal2RowChanged As ListadoAnalisisCorporal2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisCorporal2RowDeleting As ListadoAnalisisCorporal2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisCorporal2RowDeleted As ListadoAnalisisCorporal2RowChangeEventHandler
        
    End Class
    
End Class
