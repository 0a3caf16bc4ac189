Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ListadoAnalisisCorporalDataTable
        Inherits Global.System.Data.TypedTableBase(Of ListadoAnalisisCorporalRow)
        
        Private columnCliente As Global.System.Data.DataColumn
        
        Private columnCTcompacta As Global.System.Data.DataColumn
        
        Private columnCTrelajada As Global.System.Data.DataColumn
        
        Private columnCTdesigual As Global.System.Data.DataColumn
        
        Private columnCTedema As Global.System.Data.DataColumn
        
        Private columnAdiposidad As Global.System.Data.DataColumn
        
        Private columnCEedematosa As Global.System.Data.DataColumn
        
        Private columnCEfibrosa As Global.System.Data.DataColumn
        
        Private columnCEesderotica As Global.System.Data.DataColumn
        
        Private columnCelulitisLoc As Global.System.Data.DataColumn
        
        Private columnRTligera As Global.System.Data.DataColumn
        
        Private columnRTmedia As Global.System.Data.DataColumn
        
        Private columnRTfuerte As Global.System.Data.DataColumn
        
        Private columnRTmuscular As Global.System.Data.DataColumn
        
        Private columnRelajacionLoc As Global.System.Data.DataColumn
        
        Private columnETblancas As Global.System.Data.DataColumn
        
        Private columnETrosadas As Global.System.Data.DataColumn
        
        Private columnEstriasLoc As Global.System.Data.DataColumn
        
        Private columnPeso As Global.System.Data.DataColumn
        
        Private columnPesoIdeal As Global.System.Data.DataColumn
        
        Private columnPesoDeseado As Global.System.Data.DataColumn
        
        Private columnCinturaInicio As Global.System.Data.DataColumn
        
        Private columnCinturaFin As Global.System.Data.DataColumn
        
        Private columnCinturaCn As Global.System.Data.DataColumn
        
        Private columnCaderasInicio As Global.System.Data.DataColumn
        
        Private columnCaderasFin As Global.System.Data.DataColumn
        
        Private columnCaderasCn As Global.System.Data.DataColumn
        
        Private columnNalgasInicio As Global.System.Data.DataColumn
        
        Private columnNalgasFin As Global.System.Data.DataColumn
        
        Private columnNalgasCn As Global.System.Data.DataColumn
        
        Private columnGluteoInicio As Global.System.Data.DataColumn
        
        Private columnGluteoFin As Global.System.Data.DataColumn
        
        Private columnGluteoCn As Global.System.Data.DataColumn
        
        Private columnMuslosInicio As Global.System.Data.DataColumn
        
        Private columnMuslosFin As Global.System.Data.DataColumn
        
        Private columnMuslosCn As Global.System.Data.DataColumn
        
        Private columnRodillasInicio As Global.System.Data.DataColumn
        
        Private columnRodillasFin As Global.System.Data.DataColumn
        
        Private columnRodillasCn As Global.System.Data.DataColumn
        
        Private columnPantorrillasInicio As Global.System.Data.DataColumn
        
        Private columnPantorrillasFin As Global.System.Data.DataColumn
        
        Private columnPantorrillasCn As Global.System.Data.DataColumn
        
        Private columnTobillosInicio As Global.System.Data.DataColumn
        
        Private columnTobillosFin As Global.System.Data.DataColumn
        
        Private columnTobillosCn As Global.System.Data.DataColumn
        
        Private columnTejido As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event ListadoAnalisisCorporalRowDeleted As ListadoAnalisisCorporalRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddListadoAnalisisCorporalRow(ByVal row As ListadoAnalisisCorporalRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddListadoAnalisisCorporalRow( _
                    ByVal Cliente As String,  _
                    ByVal CTcompacta As String,  _
                    ByVal CTrelajada As String,  _
                    ByVal CTdesigual As String,  _
                    ByVal CTedema As String,  _
                    ByVal Adiposidad As String,  _
                    ByVal CEedematosa As String,  _
                    ByVal CEfibrosa As String,  _
                    ByVal CEesderotica As String,  _
                    ByVal CelulitisLoc As String,  _
                    ByVal RTligera As String,  _
                    ByVal RTmedia As String,  _
                    ByVal RTfuerte As String,  _
                    ByVal RTmuscular As String,  _
                    ByVal RelajacionLoc As String,  _
                    ByVal ETblancas As String,  _
                    ByVal ETrosadas As String,  _
                    ByVal EstriasLoc As String,  _
                    ByVal Peso As Short,  _
                    ByVal PesoIdeal As Short,  _
                    ByVal PesoDeseado As Short,  _
                    ByVal CinturaInicio As String,  _
                    ByVal CinturaFin As String,  _
                    ByVal CinturaCn As String,  _
                    ByVal CaderasInicio As String,  _
                    ByVal CaderasFin As String,  _
                    ByVal CaderasCn As String,  _
                    ByVal NalgasInicio As String,  _
                    ByVal NalgasFin As String,  _
                    ByVal NalgasCn As String,  _
                    ByVal GluteoInicio As String,  _
                    ByVal GluteoFin As String,  _
                    ByVal GluteoCn As String,  _
                    ByVal MuslosInicio As String,  _
                    ByVal MuslosFin As String,  _
                    ByVal MuslosCn As String,  _
                    ByVal RodillasInicio As String,  _
                    ByVal RodillasFin As String,  _
                    ByVal RodillasCn As String,  _
                    ByVal PantorrillasInicio As String,  _
                    ByVal PantorrillasFin As String,  _
                    ByVal PantorrillasCn As String,  _
                    ByVal TobillosInicio As String,  _
                    ByVal TobillosFin As String,  _
                    ByVal TobillosCn As String,  _
                    ByVal Tejido As String) As ListadoAnalisisCorporalRow
            Dim rowListadoAnalisisCorporalRow As ListadoAnalisisCorporalRow = CType(Me.NewRow,ListadoAnalisisCorporalRow)
            Dim columnValuesArray() As Object = New Object() {Cliente, CTcompacta, CTrelajada, CTdesigual, CTedema, Adiposidad, CEedematosa, CEfibrosa, CEesderotica, CelulitisLoc, RTligera, RTmedia, RTfuerte, RTmuscular, RelajacionLoc, ETblancas, ETrosadas, EstriasLoc, Peso, PesoIdeal, PesoDeseado, CinturaInicio, CinturaFin, CinturaCn, CaderasInicio, CaderasFin, CaderasCn, NalgasInicio, NalgasFin, NalgasCn, GluteoInicio, GluteoFin, GluteoCn, MuslosInicio, MuslosFin, MuslosCn, RodillasInicio, RodillasFin, RodillasCn, PantorrillasInicio, PantorrillasFin, PantorrillasCn, TobillosInicio, TobillosFin, TobillosCn, Tejido}
            rowListadoAnalisisCorporalRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowListadoAnalisisCorporalRow)
            Return rowListadoAnalisisCorporalRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ListadoAnalisisCorporalDataTable = CType(MyBase.Clone,ListadoAnalisisCorporalDataTable)
            cln.InitializeColumns
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ListadoAnalisisCorporalDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitializeColumns()
            Me.columnCliente = MyBase.Columns(ProgramSupport.StringTable.GetString(80021))
            Me.columnCTcompacta = MyBase.Columns(ProgramSupport.StringTable.GetString(80036))
            Me.columnCTrelajada = MyBase.Columns(ProgramSupport.StringTable.GetString(80057))
            Me.columnCTdesigual = MyBase.Columns(ProgramSupport.StringTable.GetString(80078))
            Me.columnCTedema = MyBase.Columns(ProgramSupport.StringTable.GetString(80099))
            Me.columnAdiposidad = MyBase.Columns(ProgramSupport.StringTable.GetString(80114))
            Me.columnCEedematosa = MyBase.Columns(ProgramSupport.StringTable.GetString(80135))
            Me.columnCEfibrosa = MyBase.Columns(ProgramSupport.StringTable.GetString(80158))
            Me.columnCEesderotica = MyBase.Columns(ProgramSupport.StringTable.GetString(80177))
            Me.columnCelulitisLoc = MyBase.Columns(ProgramSupport.StringTable.GetString(80202))
            Me.columnRTligera = MyBase.Columns(ProgramSupport.StringTable.GetString(80227))
            Me.columnRTmedia = MyBase.Columns(ProgramSupport.StringTable.GetString(80244))
            Me.columnRTfuerte = MyBase.Columns(ProgramSupport.StringTable.GetString(80259))
            Me.columnRTmuscular = MyBase.Columns(ProgramSupport.StringTable.GetString(80276))
            Me.columnRelajacionLoc = MyBase.Columns(ProgramSupport.StringTable.GetString(80297))
            Me.columnETblancas = MyBase.Columns(ProgramSupport.StringTable.GetString(80324))
            Me.columnETrosadas = MyBase.Columns(ProgramSupport.StringTable.GetString(80343))
            Me.columnEstriasLoc = MyBase.Columns(ProgramSupport.StringTable.GetString(80362))
            Me.columnPeso = MyBase.Columns(ProgramSupport.StringTable.GetString(80383))
            Me.columnPesoIdeal = MyBase.Columns(ProgramSupport.StringTable.GetString(80392))
            Me.columnPesoDeseado = MyBase.Columns(ProgramSupport.StringTable.GetString(80411))
            Me.columnCinturaInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80434))
            Me.columnCinturaFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80461))
            Me.columnCinturaCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80482))
            Me.columnCaderasInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80501))
            Me.columnCaderasFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80528))
            Me.columnCaderasCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80549))
            Me.columnNalgasInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80568))
            Me.columnNalgasFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80593))
            Me.columnNalgasCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80612))
            Me.columnGluteoInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80629))
            Me.columnGluteoFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80654))
            Me.columnGluteoCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80673))
            Me.columnMuslosInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80690))
            Me.columnMuslosFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80715))
            Me.columnMuslosCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80734))
            Me.columnRodillasInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80751))
            Me.columnRodillasFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80780))
            Me.columnRodillasCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80803))
            Me.columnPantorrillasInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80824))
            Me.columnPantorrillasFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80861))
            Me.columnPantorrillasCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80892))
            Me.columnTobillosInicio = MyBase.Columns(ProgramSupport.StringTable.GetString(80921))
            Me.columnTobillosFin = MyBase.Columns(ProgramSupport.StringTable.GetString(80950))
            Me.columnTobillosCn = MyBase.Columns(ProgramSupport.StringTable.GetString(80973))
            Me.columnTejido = MyBase.Columns(ProgramSupport.StringTable.GetString(80994))
        End Sub
        
    End Class
    
End Class
