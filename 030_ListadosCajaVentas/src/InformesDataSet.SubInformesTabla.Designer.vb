Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of SubInformesRow)
        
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overloads Function AddSubInformesRow( _
                    Texto1 As String,  _
                    Texto2 As String,  _
                    Texto3 As String,  _
                    Texto4 As String,  _
                    Texto5 As String,  _
                    Texto6 As String,  _
                    Texto7 As String,  _
                    Texto8 As String,  _
                    Texto9 As String,  _
                    Texto10 As String,  _
                    Texto11 As String,  _
                    Texto12 As String,  _
                    Texto13 As String,  _
                    Texto14 As String,  _
                    Texto15 As String,  _
                    Texto16 As String,  _
                    Texto17 As String,  _
                    Texto18 As String,  _
                    Texto19 As String,  _
                    Texto20 As String,  _
                    Numerico1 As Double,  _
                    Numerico2 As Double,  _
                    Numerico3 As Double,  _
                    Numerico4 As Double,  _
                    Numerico5 As Double,  _
                    Numerico6 As Double,  _
                    Numerico7 As Double,  _
                    Numerico8 As Double,  _
                    Numerico9 As Double,  _
                    Numerico10 As Double,  _
                    Numerico11 As Double,  _
                    Numerico12 As Double,  _
                    Numerico13 As Double,  _
                    Numerico14 As Double,  _
                    Numerico15 As Double,  _
                    Numerico16 As Double,  _
                    Numerico17 As Double,  _
                    Numerico18 As Double,  _
                    Numerico19 As Double,  _
                    Numerico20 As Double,  _
                    Memo1 As String,  _
                    Fecha1 As Date,  _
                    Fecha2 As Date,  _
                    Fecha3 As Date,  _
                    Fecha4 As Date,  _
                    Fecha5 As Date,  _
                    Numerico21 As Double,  _
                    Numerico22 As Double,  _
                    Texto21 As String,  _
                    Texto22 As String,  _
                    Texto23 As String,  _
                    Texto24 As String,  _
                    Texto25 As String,  _
                    Texto26 As String,  _
                    Texto27 As String,  _
                    Texto28 As String,  _
                    Texto29 As String,  _
                    Texto30 As String,  _
                    Texto31 As String,  _
                    Texto32 As String,  _
                    Texto33 As String,  _
                    Texto34 As String,  _
                    Texto35 As String,  _
                    Memo2 As String,  _
                    Memo3 As String,  _
                    Memo4 As String,  _
                    Memo5 As String,  _
                    Entero1 As Double,  _
                    Entero2 As Double,  _
                    Entero3 As Double,  _
                    Doble1 As Double,  _
                    Doble2 As Double) As SubInformesRow
            Dim rowSubInformesRow As SubInformesRow = CType(Me.NewRow,SubInformesRow)
            Dim columnValuesArray() As Object = New Object() {Texto1, Texto2, Texto3, Texto4, Texto5, Texto6, Texto7, Texto8, Texto9, Texto10, Texto11, Texto12, Texto13, Texto14, Texto15, Texto16, Texto17, Texto18, Texto19, Texto20, Numerico1, Numerico2, Numerico3, Numerico4, Numerico5, Numerico6, Numerico7, Numerico8, Numerico9, Numerico10, Numerico11, Numerico12, Numerico13, Numerico14, Numerico15, Numerico16, Numerico17, Numerico18, Numerico19, Numerico20, Memo1, Fecha1, Fecha2, Fecha3, Fecha4, Fecha5, Numerico21, Numerico22, Texto21, Texto22, Texto23, Texto24, Texto25, Texto26, Texto27, Texto28, Texto29, Texto30, Texto31, Texto32, Texto33, Texto34, Texto35, Memo2, Memo3, Memo4, Memo5, Entero1, Entero2, Entero3, Doble1, Doble2}
            rowSubInformesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowSubInformesRow)
            Return rowSubInformesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As SubInformesDataTable = CType(MyBase.Clone,SubInformesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New SubInformesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnTexto1 = MyBase.Columns("Texto1")
            Me.columnTexto2 = MyBase.Columns("Texto2")
            Me.columnTexto3 = MyBase.Columns("Texto3")
            Me.columnTexto4 = MyBase.Columns("Texto4")
            Me.columnTexto5 = MyBase.Columns("Texto5")
            Me.columnTexto6 = MyBase.Columns("Texto6")
            Me.columnTexto7 = MyBase.Columns("Texto7")
            Me.columnTexto8 = MyBase.Columns("Texto8")
            Me.columnTexto9 = MyBase.Columns("Texto9")
            Me.columnTexto10 = MyBase.Columns("Texto10")
            Me.columnTexto11 = MyBase.Columns("Texto11")
            Me.columnTexto12 = MyBase.Columns("Texto12")
            Me.columnTexto13 = MyBase.Columns("Texto13")
            Me.columnTexto14 = MyBase.Columns("Texto14")
            Me.columnTexto15 = MyBase.Columns("Texto15")
            Me.columnTexto16 = MyBase.Columns("Texto16")
            Me.columnTexto17 = MyBase.Columns("Texto17")
            Me.columnTexto18 = MyBase.Columns("Texto18")
            Me.columnTexto19 = MyBase.Columns("Texto19")
            Me.columnTexto20 = MyBase.Columns("Texto20")
            Me.columnNumerico1 = MyBase.Columns("Numerico1")
            Me.columnNumerico2 = MyBase.Columns("Numerico2")
            Me.columnNumerico3 = MyBase.Columns("Numerico3")
            Me.columnNumerico4 = MyBase.Columns("Numerico4")
            Me.columnNumerico5 = MyBase.Columns("Numerico5")
            Me.columnNumerico6 = MyBase.Columns("Numerico6")
            Me.columnNumerico7 = MyBase.Columns("Numerico7")
            Me.columnNumerico8 = MyBase.Columns("Numerico8")
            Me.columnNumerico9 = MyBase.Columns("Numerico9")
            Me.columnNumerico10 = MyBase.Columns("Numerico10")
            Me.columnNumerico11 = MyBase.Columns("Numerico11")
            Me.columnNumerico12 = MyBase.Columns("Numerico12")
            Me.columnNumerico13 = MyBase.Columns("Numerico13")
            Me.columnNumerico14 = MyBase.Columns("Numerico14")
            Me.columnNumerico15 = MyBase.Columns("Numerico15")
            Me.columnNumerico16 = MyBase.Columns("Numerico16")
            Me.columnNumerico17 = MyBase.Columns("Numerico17")
            Me.columnNumerico18 = MyBase.Columns("Numerico18")
            Me.columnNumerico19 = MyBase.Columns("Numerico19")
            Me.columnNumerico20 = MyBase.Columns("Numerico20")
            Me.columnMemo1 = MyBase.Columns("Memo1")
            Me.columnFecha1 = MyBase.Columns("Fecha1")
            Me.columnFecha2 = MyBase.Columns("Fecha2")
            Me.columnFecha3 = MyBase.Columns("Fecha3")
            Me.columnFecha4 = MyBase.Columns("Fecha4")
            Me.columnFecha5 = MyBase.Columns("Fecha5")
            Me.columnNumerico21 = MyBase.Columns("Numerico21")
            Me.columnNumerico22 = MyBase.Columns("Numerico22")
            Me.columnTexto21 = MyBase.Columns("Texto21")
            Me.columnTexto22 = MyBase.Columns("Texto22")
            Me.columnTexto23 = MyBase.Columns("Texto23")
            Me.columnTexto24 = MyBase.Columns("Texto24")
            Me.columnTexto25 = MyBase.Columns("Texto25")
            Me.columnTexto26 = MyBase.Columns("Texto26")
            Me.columnTexto27 = MyBase.Columns("Texto27")
            Me.columnTexto28 = MyBase.Columns("Texto28")
            Me.columnTexto29 = MyBase.Columns("Texto29")
            Me.columnTexto30 = MyBase.Columns("Texto30")
            Me.columnTexto31 = MyBase.Columns("Texto31")
            Me.columnTexto32 = MyBase.Columns("Texto32")
            Me.columnTexto33 = MyBase.Columns("Texto33")
            Me.columnTexto34 = MyBase.Columns("Texto34")
            Me.columnTexto35 = MyBase.Columns("Texto35")
            Me.columnMemo2 = MyBase.Columns("Memo2")
            Me.columnMemo3 = MyBase.Columns("Memo3")
            Me.columnMemo4 = MyBase.Columns("Memo4")
            Me.columnMemo5 = MyBase.Columns("Memo5")
            Me.columnEntero1 = MyBase.Columns("Entero1")
            Me.columnEntero2 = MyBase.Columns("Entero2")
            Me.columnEntero3 = MyBase.Columns("Entero3")
            Me.columnDoble1 = MyBase.Columns("Doble1")
            Me.columnDoble2 = MyBase.Columns("Doble2")
        End Sub
        
    End Class
    
End Class
