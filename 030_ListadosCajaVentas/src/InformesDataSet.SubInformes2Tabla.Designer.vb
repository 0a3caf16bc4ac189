Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformes2DataTable
        Inherits Global.System.Data.TypedTableBase(Of SubInformes2Row)
        
        Private columnTexto1 As Global.System.Data.DataColumn
        
        Private columnTexto2 As Global.System.Data.DataColumn
        
        Private columnTexto3 As Global.System.Data.DataColumn
        
        Private columnTexto4 As Global.System.Data.DataColumn
        
        Private columnTexto5 As Global.System.Data.DataColumn
        
        Private columnTexto6 As Global.System.Data.DataColumn
        
        Private columnTexto7 As Global.System.Data.DataColumn
        
        Private columnTexto8 As Global.System.Data.DataColumn
        
        Private columnTexto9 As Global.System.Data.DataColumn
        
        Private columnTexto10 As Global.System.Data.DataColumn
        
        Private columnTexto11 As Global.System.Data.DataColumn
        
        Private columnTexto12 As Global.System.Data.DataColumn
        
        Private columnTexto13 As Global.System.Data.DataColumn
        
        Private columnTexto14 As Global.System.Data.DataColumn
        
        Private columnTexto15 As Global.System.Data.DataColumn
        
        Private columnTexto16 As Global.System.Data.DataColumn
        
        Private columnTexto17 As Global.System.Data.DataColumn
        
        Private columnTexto18 As Global.System.Data.DataColumn
        
        Private columnTexto19 As Global.System.Data.DataColumn
        
        Private columnTexto20 As Global.System.Data.DataColumn
        
        Private columnNumerico1 As Global.System.Data.DataColumn
        
        Private columnNumerico2 As Global.System.Data.DataColumn
        
        Private columnNumerico3 As Global.System.Data.DataColumn
        
        Private columnNumerico4 As Global.System.Data.DataColumn
        
        Private columnNumerico5 As Global.System.Data.DataColumn
        
        Private columnNumerico6 As Global.System.Data.DataColumn
        
        Private columnNumerico7 As Global.System.Data.DataColumn
        
        Private columnNumerico8 As Global.System.Data.DataColumn
        
        Private columnNumerico9 As Global.System.Data.DataColumn
        
        Private columnNumerico10 As Global.System.Data.DataColumn
        
        Private columnNumerico11 As Global.System.Data.DataColumn
        
        Private columnNumerico12 As Global.System.Data.DataColumn
        
        Private columnNumerico13 As Global.System.Data.DataColumn
        
        Private columnNumerico14 As Global.System.Data.DataColumn
        
        Private columnNumerico15 As Global.System.Data.DataColumn
        
        Private columnNumerico16 As Global.System.Data.DataColumn
        
        Private columnNumerico17 As Global.System.Data.DataColumn
        
        Private columnNumerico18 As Global.System.Data.DataColumn
        
        Private columnNumerico19 As Global.System.Data.DataColumn
        
        Private columnNumerico20 As Global.System.Data.DataColumn
        
        Private columnMemo1 As Global.System.Data.DataColumn
        
        Private columnFecha1 As Global.System.Data.DataColumn
        
        Private columnFecha2 As Global.System.Data.DataColumn
        
        Private columnFecha3 As Global.System.Data.DataColumn
        
        Private columnFecha4 As Global.System.Data.DataColumn
        
        Private columnFecha5 As Global.System.Data.DataColumn
        
        Private columnNumerico21 As Global.System.Data.DataColumn
        
        Private columnNumerico22 As Global.System.Data.DataColumn
        
        Private columnTexto21 As Global.System.Data.DataColumn
        
        Private columnTexto22 As Global.System.Data.DataColumn
        
        Private columnTexto23 As Global.System.Data.DataColumn
        
        Private columnTexto24 As Global.System.Data.DataColumn
        
        Private columnTexto25 As Global.System.Data.DataColumn
        
        Private columnTexto26 As Global.System.Data.DataColumn
        
        Private columnTexto27 As Global.System.Data.DataColumn
        
        Private columnTexto28 As Global.System.Data.DataColumn
        
        Private columnTexto29 As Global.System.Data.DataColumn
        
        Private columnTexto30 As Global.System.Data.DataColumn
        
        Private columnTexto31 As Global.System.Data.DataColumn
        
        Private columnTexto32 As Global.System.Data.DataColumn
        
        Private columnTexto33 As Global.System.Data.DataColumn
        
        Private columnTexto34 As Global.System.Data.DataColumn
        
        Private columnTexto35 As Global.System.Data.DataColumn
        
        Private columnMemo2 As Global.System.Data.DataColumn
        
        Private columnMemo3 As Global.System.Data.DataColumn
        
        Private columnMemo4 As Global.System.Data.DataColumn
        
        Private columnMemo5 As Global.System.Data.DataColumn
        
        Private columnEntero1 As Global.System.Data.DataColumn
        
        Private columnEntero2 As Global.System.Data.DataColumn
        
        Private columnEntero3 As Global.System.Data.DataColumn
        
        Private columnDoble1 As Global.System.Data.DataColumn
        
        Private columnDoble2 As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SubInformes2RowDeleting As SubInformes2RowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Event SubInformes2RowDeleted As SubInformes2RowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Sub AddSubInformes2Row(ByVal row As SubInformes2Row)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddSubInformes2Row( _
                    ByVal Texto1 As String,  _
                    ByVal Texto2 As String,  _
                    ByVal Texto3 As String,  _
                    ByVal Texto4 As String,  _
                    ByVal Texto5 As String,  _
                    ByVal Texto6 As String,  _
                    ByVal Texto7 As String,  _
                    ByVal Texto8 As String,  _
                    ByVal Texto9 As String,  _
                    ByVal Texto10 As String,  _
                    ByVal Texto11 As String,  _
                    ByVal Texto12 As String,  _
                    ByVal Texto13 As String,  _
                    ByVal Texto14 As String,  _
                    ByVal Texto15 As String,  _
                    ByVal Texto16 As String,  _
                    ByVal Texto17 As String,  _
                    ByVal Texto18 As String,  _
                    ByVal Texto19 As String,  _
                    ByVal Texto20 As String,  _
                    ByVal Numerico1 As Double,  _
                    ByVal Numerico2 As Double,  _
                    ByVal Numerico3 As Double,  _
                    ByVal Numerico4 As Double,  _
                    ByVal Numerico5 As Double,  _
                    ByVal Numerico6 As Double,  _
                    ByVal Numerico7 As Double,  _
                    ByVal Numerico8 As Double,  _
                    ByVal Numerico9 As Double,  _
                    ByVal Numerico10 As Double,  _
                    ByVal Numerico11 As Double,  _
                    ByVal Numerico12 As Double,  _
                    ByVal Numerico13 As Double,  _
                    ByVal Numerico14 As Double,  _
                    ByVal Numerico15 As Double,  _
                    ByVal Numerico16 As Double,  _
                    ByVal Numerico17 As Double,  _
                    ByVal Numerico18 As Double,  _
                    ByVal Numerico19 As Double,  _
                    ByVal Numerico20 As Double,  _
                    ByVal Memo1 As String,  _
                    ByVal Fecha1 As Date,  _
                    ByVal Fecha2 As Date,  _
                    ByVal Fecha3 As Date,  _
                    ByVal Fecha4 As Date,  _
                    ByVal Fecha5 As Date,  _
                    ByVal Numerico21 As Double,  _
                    ByVal Numerico22 As Double,  _
                    ByVal Texto21 As String,  _
                    ByVal Texto22 As String,  _
                    ByVal Texto23 As String,  _
                    ByVal Texto24 As String,  _
                    ByVal Texto25 As String,  _
                    ByVal Texto26 As String,  _
                    ByVal Texto27 As String,  _
                    ByVal Texto28 As String,  _
                    ByVal Texto29 As String,  _
                    ByVal Texto30 As String,  _
                    ByVal Texto31 As String,  _
                    ByVal Texto32 As String,  _
                    ByVal Texto33 As String,  _
                    ByVal Texto34 As String,  _
                    ByVal Texto35 As String,  _
                    ByVal Memo2 As String,  _
                    ByVal Memo3 As String,  _
                    ByVal Memo4 As String,  _
                    ByVal Memo5 As String,  _
                    ByVal Entero1 As Double,  _
                    ByVal Entero2 As Double,  _
                    ByVal Entero3 As Double,  _
                    ByVal Doble1 As Double,  _
                    ByVal Doble2 As Double) As SubInformes2Row
            Dim rowSubInformes2Row As SubInformes2Row = CType(Me.NewRow,SubInformes2Row)
            Dim columnValuesArray() As Object = New Object() {Texto1, Texto2, Texto3, Texto4, Texto5, Texto6, Texto7, Texto8, Texto9, Texto10, Texto11, Texto12, Texto13, Texto14, Texto15, Texto16, Texto17, Texto18, Texto19, Texto20, Numerico1, Numerico2, Numerico3, Numerico4, Numerico5, Numerico6, Numerico7, Numerico8, Numerico9, Numerico10, Numerico11, Numerico12, Numerico13, Numerico14, Numerico15, Numerico16, Numerico17, Numerico18, Numerico19, Numerico20, Memo1, Fecha1, Fecha2, Fecha3, Fecha4, Fecha5, Numerico21, Numerico22, Texto21, Texto22, Texto23, Texto24, Texto25, Texto26, Texto27, Texto28, Texto29, Texto30, Texto31, Texto32, Texto33, Texto34, Texto35, Memo2, Memo3, Memo4, Memo5, Entero1, Entero2, Entero3, Doble1, Doble2}
            rowSubInformes2Row.ItemArray = columnValuesArray
            Me.Rows.Add(rowSubInformes2Row)
            Return rowSubInformes2Row
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SubInformes2DataTable = CType(MyBase.Clone,SubInformes2DataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SubInformes2DataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTexto1 = MyBase.Columns(StringTable.GetString(1483))
            Me.columnTexto2 = MyBase.Columns(StringTable.GetString(1496))
            Me.columnTexto3 = MyBase.Columns(StringTable.GetString(1509))
            Me.columnTexto4 = MyBase.Columns(StringTable.GetString(1522))
            Me.columnTexto5 = MyBase.Columns(StringTable.GetString(1535))
            Me.columnTexto6 = MyBase.Columns(StringTable.GetString(1548))
            Me.columnTexto7 = MyBase.Columns(StringTable.GetString(1561))
            Me.columnTexto8 = MyBase.Columns(StringTable.GetString(1574))
            Me.columnTexto9 = MyBase.Columns(StringTable.GetString(1587))
            Me.columnTexto10 = MyBase.Columns(StringTable.GetString(1600))
            Me.columnTexto11 = MyBase.Columns(StringTable.GetString(1615))
            Me.columnTexto12 = MyBase.Columns(StringTable.GetString(1630))
            Me.columnTexto13 = MyBase.Columns(StringTable.GetString(1645))
            Me.columnTexto14 = MyBase.Columns(StringTable.GetString(1660))
            Me.columnTexto15 = MyBase.Columns(StringTable.GetString(1675))
            Me.columnTexto16 = MyBase.Columns(StringTable.GetString(1690))
            Me.columnTexto17 = MyBase.Columns(StringTable.GetString(1705))
            Me.columnTexto18 = MyBase.Columns(StringTable.GetString(1720))
            Me.columnTexto19 = MyBase.Columns(StringTable.GetString(1735))
            Me.columnTexto20 = MyBase.Columns(StringTable.GetString(1750))
            Me.columnNumerico1 = MyBase.Columns(StringTable.GetString(1765))
            Me.columnNumerico2 = MyBase.Columns(StringTable.GetString(1784))
            Me.columnNumerico3 = MyBase.Columns(StringTable.GetString(1803))
            Me.columnNumerico4 = MyBase.Columns(StringTable.GetString(1822))
            Me.columnNumerico5 = MyBase.Columns(StringTable.GetString(1841))
            Me.columnNumerico6 = MyBase.Columns(StringTable.GetString(1860))
            Me.columnNumerico7 = MyBase.Columns(StringTable.GetString(1879))
            Me.columnNumerico8 = MyBase.Columns(StringTable.GetString(1898))
            Me.columnNumerico9 = MyBase.Columns(StringTable.GetString(1917))
            Me.columnNumerico10 = MyBase.Columns(StringTable.GetString(1936))
            Me.columnNumerico11 = MyBase.Columns(StringTable.GetString(1957))
            Me.columnNumerico12 = MyBase.Columns(StringTable.GetString(1978))
            Me.columnNumerico13 = MyBase.Columns(StringTable.GetString(1999))
            Me.columnNumerico14 = MyBase.Columns(StringTable.GetString(2020))
            Me.columnNumerico15 = MyBase.Columns(StringTable.GetString(2041))
            Me.columnNumerico16 = MyBase.Columns(StringTable.GetString(2062))
            Me.columnNumerico17 = MyBase.Columns(StringTable.GetString(2083))
            Me.columnNumerico18 = MyBase.Columns(StringTable.GetString(2104))
            Me.columnNumerico19 = MyBase.Columns(StringTable.GetString(2125))
            Me.columnNumerico20 = MyBase.Columns(StringTable.GetString(2146))
            Me.columnMemo1 = MyBase.Columns(StringTable.GetString(2167))
            Me.columnFecha1 = MyBase.Columns(StringTable.GetString(2178))
            Me.columnFecha2 = MyBase.Columns(StringTable.GetString(2191))
            Me.columnFecha3 = MyBase.Columns(StringTable.GetString(2204))
            Me.columnFecha4 = MyBase.Columns(StringTable.GetString(2217))
            Me.columnFecha5 = MyBase.Columns(StringTable.GetString(2230))
            Me.columnNumerico21 = MyBase.Columns(StringTable.GetString(2243))
            Me.columnNumerico22 = MyBase.Columns(StringTable.GetString(2264))
            Me.columnTexto21 = MyBase.Columns(StringTable.GetString(2285))
            Me.columnTexto22 = MyBase.Columns(StringTable.GetString(2300))
            Me.columnTexto23 = MyBase.Columns(StringTable.GetString(2315))
            Me.columnTexto24 = MyBase.Columns(StringTable.GetString(2330))
            Me.columnTexto25 = MyBase.Columns(StringTable.GetString(2345))
            Me.columnTexto26 = MyBase.Columns(StringTable.GetString(2360))
            Me.columnTexto27 = MyBase.Columns(StringTable.GetString(2375))
            Me.columnTexto28 = MyBase.Columns(StringTable.GetString(2390))
            Me.columnTexto29 = MyBase.Columns(StringTable.GetString(2405))
            Me.columnTexto30 = MyBase.Columns(StringTable.GetString(2420))
            Me.columnTexto31 = MyBase.Columns(StringTable.GetString(2435))
            Me.columnTexto32 = MyBase.Columns(StringTable.GetString(2450))
            Me.columnTexto33 = MyBase.Columns(StringTable.GetString(2465))
            Me.columnTexto34 = MyBase.Columns(StringTable.GetString(2480))
            Me.columnTexto35 = MyBase.Columns(StringTable.GetString(2495))
            Me.columnMemo2 = MyBase.Columns(StringTable.GetString(2510))
            Me.columnMemo3 = MyBase.Columns(StringTable.GetString(2521))
            Me.columnMemo4 = MyBase.Columns(StringTable.GetString(2532))
            Me.columnMemo5 = MyBase.Columns(StringTable.GetString(2543))
            Me.columnEntero1 = MyBase.Columns(StringTable.GetString(2554))
            Me.columnEntero2 = MyBase.Columns(StringTable.GetString(2569))
            Me.columnEntero3 = MyBase.Columns(StringTable.GetString(2584))
            Me.columnDoble1 = MyBase.Columns(StringTable.GetString(2599))
            Me.columnDoble2 = MyBase.Columns(StringTable.GetString(2612))
        End Sub
        
    End Class
    
End Class
