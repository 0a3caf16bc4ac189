Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ListadoCiclosEnfermedadesDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoCiclosEnfermedadesRow)
        
        Private columnCliente As Global.System.Data.DataColumn
        
        Private columnNumDias As Global.System.Data.DataColumn
        
        Private columnCMregular As Global.System.Data.DataColumn
        
        Private columnCMirregular As Global.System.Data.DataColumn
        
        Private columnCMabundante As Global.System.Data.DataColumn
        
        Private columnCMnormal As Global.System.Data.DataColumn
        
        Private columnACpies As Global.System.Data.DataColumn
        
        Private columnACpesadez As Global.System.Data.DataColumn
        
        Private columnAChormigueos As Global.System.Data.DataColumn
        
        Private columnACvarices As Global.System.Data.DataColumn
        
        Private columnACsabanones As Global.System.Data.DataColumn
        
        Private columnACtobillos As Global.System.Data.DataColumn
        
        Private columnEcardiacas As Global.System.Data.DataColumn
        
        Private columnEginec As Global.System.Data.DataColumn
        
        Private columnEhepaticas As Global.System.Data.DataColumn
        
        Private columnErenales As Global.System.Data.DataColumn
        
        Private columnErespiratorias As Global.System.Data.DataColumn
        
        Private columnEalergicas As Global.System.Data.DataColumn
        
        Private columnAnticonceptivos As Global.System.Data.DataColumn
        
        Private columnMenopausia As Global.System.Data.DataColumn
        
        Private columnDeportes As Global.System.Data.DataColumn
        
        Private columnHoras As Global.System.Data.DataColumn
        
        Private columnTipoDeporte As Global.System.Data.DataColumn
        
        Private columnMedicacionTipo As Global.System.Data.DataColumn
        
        Private columnTenArterial As Global.System.Data.DataColumn
        
        Private columnIntervQuirurjicas As Global.System.Data.DataColumn
        
        Private columnIntervQuirEsteticas As Global.System.Data.DataColumn
        
        Private columnAnticoncep As Global.System.Data.DataColumn
        
        Private columnEdemas As Global.System.Data.DataColumn
        
        Private columnNerviosas As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property EdemasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEdemas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public ReadOnly Property NerviosasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNerviosas
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ListadoCiclosEnfermedadesRow
            Get
                Return CType(Me.Rows(index),ListadoCiclosEnfermedadesRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoCiclosEnfermedadesRowChanging As ListadoCiclosEnfermedadesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoCiclosEnfermedadesRowChanged As ListadoCiclosEnfermedadesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoCiclosEnfermedadesRowDeleting As ListadoCiclosEnfermedadesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoCiclosEnfermedadesRowDeleted As ListadoCiclosEnfermedadesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddListadoCiclosEnfermedadesRow(ByVal row As ListadoCiclosEnfermedadesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddListadoCiclosEnfermedadesRow( _
                    ByVal Cliente As String,  _
                    ByVal NumDias As Integer,  _
                    ByVal CMregular As String,  _
                    ByVal CMirregular As String,  _
                    ByVal CMabundante As String,  _
                    ByVal CMnormal As String,  _
                    ByVal ACpies As String,  _
                    ByVal ACpesadez As String,  _
                    ByVal AChormigueos As String,  _
                    ByVal ACvarices As String,  _
                    ByVal ACsabanones As String,  _
                    ByVal ACtobillos As String,  _
                    ByVal Ecardiacas As String,  _
                    ByVal Eginec As String,  _
                    ByVal Ehepaticas As String,  _
                    ByVal Erenales As String,  _
                    ByVal Erespiratorias As String,  _
                    ByVal Ealergicas As String,  _
                    ByVal Anticonceptivos As Short,  _
                    ByVal Menopausia As Short,  _
                    ByVal Deportes As String,  _
                    ByVal Horas As Integer,  _
                    ByVal TipoDeporte As String,  _
                    ByVal MedicacionTipo As String,  _
                    ByVal TenArterial As String,  _
                    ByVal IntervQuirurjicas As String,  _
                    ByVal IntervQuirEsteticas As String,  _
                    ByVal Anticoncep As String,  _
                    ByVal Edemas As String,  _
                    ByVal Nerviosas As String) As ListadoCiclosEnfermedadesRow
            Dim rowListadoCiclosEnfermedadesRow As ListadoCiclosEnfermedadesRow = CType(Me.NewRow,ListadoCiclosEnfermedadesRow)
            Dim columnValuesArray() As Object = New Object() {Cliente, NumDias, CMregular, CMirregular, CMabundante, CMnormal, ACpies, ACpesadez, AChormigueos, ACvarices, ACsabanones, ACtobillos, Ecardiacas, Eginec, Ehepaticas, Erenales, Erespiratorias, Ealergicas, Anticonceptivos, Menopausia, Deportes, Horas, TipoDeporte, MedicacionTipo, TenArterial, IntervQuirurjicas, IntervQuirEsteticas, Anticoncep, Edemas, Nerviosas}
            rowListadoCiclosEnfermedadesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowListadoCiclosEnfermedadesRow)
            Return rowListadoCiclosEnfermedadesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ListadoCiclosEnfermedadesDataTable = CType(MyBase.Clone,ListadoCiclosEnfermedadesDataTable)
            cln.InitializeColumns
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ListadoCiclosEnfermedadesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitializeColumns()
            Me.columnCliente = MyBase.Columns("Cliente")
            Me.columnNumDias = MyBase.Columns("NumDias")
            Me.columnCMregular = MyBase.Columns("CMregular")
            Me.columnCMirregular = MyBase.Columns("CMirregular")
            Me.columnCMabundante = MyBase.Columns("CMabundante")
            Me.columnCMnormal = MyBase.Columns("CMnormal")
            Me.columnACpies = MyBase.Columns("ACpies")
            Me.columnACpesadez = MyBase.Columns("ACpesadez")
            Me.columnAChormigueos = MyBase.Columns("AChormigueos")
            Me.columnACvarices = MyBase.Columns("ACvarices")
            Me.columnACsabanones = MyBase.Columns("ACsabanones")
            Me.columnACtobillos = MyBase.Columns("ACtobillos")
            Me.columnEcardiacas = MyBase.Columns("Ecardiacas")
            Me.columnEginec = MyBase.Columns("Eginec")
            Me.columnEhepaticas = MyBase.Columns("Ehepaticas")
            Me.columnErenales = MyBase.Columns("Erenales")
            Me.columnErespiratorias = MyBase.Columns("Erespiratorias")
            Me.columnEalergicas = MyBase.Columns("Ealergicas")
            Me.columnAnticonceptivos = MyBase.Columns("Anticonceptivos")
            Me.columnMenopausia = MyBase.Columns("Menopausia")
            Me.columnDeportes = MyBase.Columns("Deportes")
            Me.columnHoras = MyBase.Columns("Horas")
            Me.columnTipoDeporte = MyBase.Columns("TipoDeporte")
            Me.columnMedicacionTipo = MyBase.Columns("MedicacionTipo")
            Me.columnTenArterial = MyBase.Columns("TenArterial")
            Me.columnIntervQuirurjicas = MyBase.Columns("IntervQuirurjicas")
            Me.columnIntervQuirEsteticas = MyBase.Columns("IntervQuirEsteticas")
            Me.columnAnticoncep = MyBase.Columns("Anticoncep")
            Me.columnEdemas = MyBase.Columns("Edemas")
            Me.columnNerviosas = MyBase.Columns("Nerviosas")
        End Sub
        
    End Class
    
End Class
