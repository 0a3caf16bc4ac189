Partial Public Class InformesDataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ListadoAnalisisFacialDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoAnalisisFacialRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitializeColumns()
            Me.columnCliente = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnCliente, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCliente)
            Me.columnTPfina = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPfina, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPfina)
            Me.columnTPnormal = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPnormal, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPnormal)
            Me.columnTPgruesa = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPgruesa, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPgruesa)
            Me.columnTPseca = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPseca, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPseca)
            Me.columnTPdeshidratada = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPdeshidratada, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPdeshidratada)
            Me.columnTPintoxicada = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPintoxicada, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPintoxicada)
            Me.columnTPgrasa = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPgrasa, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPgrasa)
            Me.columnReaccionSol = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnReaccionSol, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReaccionSol)
            Me.columnIFarrugas = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFarrugas, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFarrugas)
            Me.columnIFasfictica = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFasfictica, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFasfictica)
            Me.columnIFporos = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFporos, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFporos)
            Me.columnIFcoupe = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFcoupe, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFcoupe)
            Me.columnIFacne = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFacne, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFacne)
            Me.columnIFrelajacion = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFrelajacion, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFrelajacion)
            Me.columnIFdelicada = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFdelicada, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFdelicada)
            Me.columnIFcomedones = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFcomedones, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFcomedones)
            Me.columnIFmanchas = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFmanchas, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFmanchas)
            Me.columnIFsebo = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFsebo, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFsebo)
            Me.columnIFmiliums = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFmiliums, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFmiliums)
            Me.columnIFreactiva = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFreactiva, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFreactiva)
            Me.columnCObolsas = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnCObolsas, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCObolsas)
            Me.columnCOojeras = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnCOojeras, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOojeras)
            Me.columnCOarrugas = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnCOarrugas, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOarrugas)
            Me.columnCOrelajacion = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnCOrelajacion, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCOrelajacion)
            Me.columnPSnormal = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnPSnormal, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPSnormal)
            Me.columnPShirsutismo = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnPShirsutismo, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPShirsutismo)
            Me.columnPShipertri = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnPShipertri, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPShipertri)
            Me.columnLocalizacion = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnLocalizacion, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocalizacion)
            Me.columnTipoDepilacion = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTipoDepilacion, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTipoDepilacion)
            Me.columnSesAlisantes = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnSesAlisantes, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSesAlisantes)
            Me.columnSesHidratantes = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnSesHidratantes, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSesHidratantes)
            Me.columnSesDepil = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnSesDepil, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSesDepil)
            Me.columnTPMixta = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPMixta, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPMixta)
            Me.columnTPDesvitalizada = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnTPDesvitalizada, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTPDesvitalizada)
            Me.columnIFPtosis = New Global.System.Data.DataColumn(Global.Listados_Principal.My.Resources.Resources.columnIFPtosis, GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIFPtosis)
            Me.columnCliente.MaxLength = 80
            Me.columnTPfina.MaxLength = 4
            Me.columnTPnormal.MaxLength = 4
            Me.columnTPgruesa.MaxLength = 4
            Me.columnTPseca.MaxLength = 4
            Me.columnTPdeshidratada.MaxLength = 4
            Me.columnTPintoxicada.MaxLength = 4
            Me.columnTPgrasa.MaxLength = 4
            Me.columnReaccionSol.MaxLength = 150
            Me.columnIFarrugas.MaxLength = 4
            Me.columnIFasfictica.MaxLength = 4
            Me.columnIFporos.MaxLength = 4
            Me.columnIFcoupe.MaxLength = 4
            Me.columnIFacne.MaxLength = 4
            Me.columnIFrelajacion.MaxLength = 4
            Me.columnIFdelicada.MaxLength = 4
            Me.columnIFcomedones.MaxLength = 4
            Me.columnIFmanchas.MaxLength = 4
            Me.columnIFsebo.MaxLength = 4
            Me.columnIFmiliums.MaxLength = 4
            Me.columnIFreactiva.MaxLength = 4
            Me.columnCObolsas.MaxLength = 4
            Me.columnCOojeras.MaxLength = 4
            Me.columnCOarrugas.MaxLength = 4
            Me.columnCOrelajacion.MaxLength = 4
            Me.columnPSnormal.MaxLength = 4
            Me.columnPShirsutismo.MaxLength = 4
            Me.columnPShipertri.MaxLength = 4
            Me.columnLocalizacion.MaxLength = 80
            Me.columnTipoDepilacion.MaxLength = 80
            Me.columnSesAlisantes.MaxLength = 80
            Me.columnSesHidratantes.MaxLength = 80
            Me.columnSesDepil.MaxLength = 80
            Me.columnTPMixta.MaxLength = 4
            Me.columnTPDesvitalizada.MaxLength = 4
            Me.columnIFPtosis.MaxLength = 4
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewListadoAnalisisFacialRow() As ListadoAnalisisFacialRow
            Return CType(Me.NewRow,ListadoAnalisisFacialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ListadoAnalisisFacialRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ListadoAnalisisFacialRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ListadoAnalisisFacialRowChangedEvent) Is Nothing) Then
                RaiseEvent ListadoAnalisisFacialRowChanged(Me, New ListadoAnalisisFacialRowChangeEvent(CType(e.Row,ListadoAnalisisFacialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ListadoAnalisisFacialRowChangingEvent) Is Nothing) Then
                RaiseEvent ListadoAnalisisFacialRowChanging(Me, New ListadoAnalisisFacialRowChangeEvent(CType(e.Row,ListadoAnalisisFacialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ListadoAnalisisFacialRowDeletedEvent) Is Nothing) Then
                RaiseEvent ListadoAnalisisFacialRowDeleted(Me, New ListadoAnalisisFacialRowChangeEvent(CType(e.Row,ListadoAnalisisFacialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ListadoAnalisisFacialRowDeletingEvent) Is Nothing) Then
                RaiseEvent ListadoAnalisisFacialRowDeleting(Me, New ListadoAnalisisFacialRowChangeEvent(CType(e.Row,ListadoAnalisisFacialRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveListadoAnalisisFacialRow(ByVal row As ListadoAnalisisFacialRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ListadoAnalisisFacial2DataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoAnalisisFacial2Row)
        
        Private columnCliente As Global.System.Data.DataColumn
        
        Private columnGPiel As Global.System.Data.DataColumn
        
        Private columnDescamacion As Global.System.Data.DataColumn
        
        Private columnAMEnroj As Global.System.Data.DataColumn
        
        Private columnAMCdi As Global.System.Data.DataColumn
        
        Private columnAMCap As Global.System.Data.DataColumn
        
        Private columnManchaP As Global.System.Data.DataColumn
        
        Private columnFRostro As Global.System.Data.DataColumn
        
        Private columnFOvalo As Global.System.Data.DataColumn
        
        Private columnFCuello As Global.System.Data.DataColumn
        
        Private columnAGPu As Global.System.Data.DataColumn
        
        Private columnAGPa As Global.System.Data.DataColumn
        
        Private columnAGCi As Global.System.Data.DataColumn
        
        Private columnAGMa As Global.System.Data.DataColumn
        
        Private columnAGVe As Global.System.Data.DataColumn
        
        Private columnRPEnrB As Global.System.Data.DataColumn
        
        Private columnRPEnrP As Global.System.Data.DataColumn
        
        Private columnRPBr As Global.System.Data.DataColumn
        
        Private columnEVFuma As Global.System.Data.DataColumn
        
        Private columnEVSol As Global.System.Data.DataColumn
        
        Private columnEVDep As Global.System.Data.DataColumn
        
        Private columnEVCrema As Global.System.Data.DataColumn
        
        Private columnEVBebe As Global.System.Data.DataColumn
        
        Private columnEVCosm As Global.System.Data.DataColumn
        
        Private columnEVQuir As Global.System.Data.DataColumn
        
        Private columnEVMed As Global.System.Data.DataColumn
        
        Private columnTPiel As Global.System.Data.DataColumn
        
        Private columnDPoros As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = Global.Listados_Principal.My.Resources.Resources.ListadoAnalisisFacial2DataTable
            Me.BeginInit
            Me.InitializeColumns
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
            Me.InitColumns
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
        Public ReadOnly Property GPielColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGPiel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property DescamacionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescamacion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AMEnrojColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAMEnroj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AMCdiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAMCdi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AMCapColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAMCap
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property ManchaPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnManchaP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FRostroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFRostro
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FOvaloColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFOvalo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property FCuelloColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFCuello
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGPuColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGPu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGPaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGPa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGCiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGCi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGMaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGMa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property AGVeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAGVe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property RPEnrBColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRPEnrB
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisFacial2RowChanging As ListadoAnalisisFacial2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisFacial2RowChanged As ListadoAnalisisFacial2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisFacial2RowDeleting As ListadoAnalisisFacial2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisFacial2RowDeleted As ListadoAnalisisFacial2RowChangeEventHandler
        
    End Class
    
End Class
