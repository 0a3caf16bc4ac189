Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesDataTable
        Inherits Global.System.Data.TypedTableBase(Of InformesRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Private Sub InitClass()
            Me.columnTexto1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1483), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto1)
            Me.columnTexto2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1496), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto2)
            Me.columnTexto3 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1509), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto3)
            Me.columnTexto4 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1522), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto4)
            Me.columnTexto5 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1535), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto5)
            Me.columnTexto6 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1548), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto6)
            Me.columnTexto7 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1561), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto7)
            Me.columnTexto8 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1574), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto8)
            Me.columnTexto9 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1587), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto9)
            Me.columnTexto10 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1600), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto10)
            Me.columnTexto11 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1615), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto11)
            Me.columnTexto12 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1630), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto12)
            Me.columnTexto13 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1645), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto13)
            Me.columnTexto14 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1660), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto14)
            Me.columnTexto15 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1675), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto15)
            Me.columnTexto16 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1690), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto16)
            Me.columnTexto17 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1705), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto17)
            Me.columnTexto18 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1720), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto18)
            Me.columnTexto19 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1735), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto19)
            Me.columnTexto20 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1750), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto20)
            Me.columnNumerico1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1765), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico1)
            Me.columnNumerico2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1784), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico2)
            Me.columnNumerico3 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1803), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico3)
            Me.columnNumerico4 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1822), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico4)
            Me.columnNumerico5 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1841), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico5)
            Me.columnNumerico6 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1860), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico6)
            Me.columnNumerico7 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1879), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico7)
            Me.columnNumerico8 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1898), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico8)
            Me.columnNumerico9 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1917), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico9)
            Me.columnNumerico10 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1936), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico10)
            Me.columnNumerico11 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1957), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico11)
            Me.columnNumerico12 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1978), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico12)
            Me.columnNumerico13 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(1999), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico13)
            Me.columnNumerico14 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2020), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico14)
            Me.columnNumerico15 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2041), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico15)
            Me.columnNumerico16 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2062), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico16)
            Me.columnNumerico17 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2083), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico17)
            Me.columnNumerico18 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2104), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico18)
            Me.columnNumerico19 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2125), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico19)
            Me.columnNumerico20 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2146), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico20)
            Me.columnMemo1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2167), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo1)
            Me.columnFecha1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2178), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha1)
            Me.columnFecha2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2191), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha2)
            Me.columnFecha3 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2204), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha3)
            Me.columnFecha4 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2217), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha4)
            Me.columnFecha5 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2230), GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnFecha5)
            Me.columnNumerico21 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2243), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico21)
            Me.columnNumerico22 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2264), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnNumerico22)
            Me.columnTexto21 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2285), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto21)
            Me.columnTexto22 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2300), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto22)
            Me.columnTexto23 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2315), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto23)
            Me.columnTexto24 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2330), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto24)
            Me.columnTexto25 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2345), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto25)
            Me.columnTexto26 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2360), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto26)
            Me.columnTexto27 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2375), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto27)
            Me.columnTexto28 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2390), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto28)
            Me.columnTexto29 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2405), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto29)
            Me.columnTexto30 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2420), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto30)
            Me.columnTexto31 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2435), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto31)
            Me.columnTexto32 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2450), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto32)
            Me.columnTexto33 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2465), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto33)
            Me.columnTexto34 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2480), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto34)
            Me.columnTexto35 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2495), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto35)
            Me.columnMemo2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2510), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo2)
            Me.columnMemo3 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2521), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo3)
            Me.columnMemo4 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2532), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo4)
            Me.columnMemo5 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2543), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnMemo5)
            Me.columnEntero1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2554), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero1)
            Me.columnEntero2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2569), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero2)
            Me.columnEntero3 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2584), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnEntero3)
            Me.columnDoble1 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2599), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDoble1)
            Me.columnDoble2 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2612), GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnDoble2)
            Me.columnTexto36 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2625), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto36)
            Me.columnTexto37 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2640), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto37)
            Me.columnTexto38 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2655), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto38)
            Me.columnTexto39 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2670), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto39)
            Me.columnTexto40 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2685), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto40)
            Me.columnTexto41 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2700), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto41)
            Me.columnTexto42 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2715), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto42)
            Me.columnTexto43 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2730), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto43)
            Me.columnTexto44 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2745), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto44)
            Me.columnTexto45 = New Global.System.Data.DataColumn(Global.Protection.StringDecoder.GetString(2760), GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columnTexto45)
            Me.columnTexto1.MaxLength = 255
            Me.columnTexto2.MaxLength = 255
            Me.columnTexto3.MaxLength = 255
            Me.columnTexto4.MaxLength = 255
            Me.columnTexto5.MaxLength = 255
            Me.columnTexto6.MaxLength = 255
            Me.columnTexto7.MaxLength = 255
            Me.columnTexto8.MaxLength = 255
            Me.columnTexto9.MaxLength = 255
            Me.columnTexto10.MaxLength = 255
            Me.columnTexto11.MaxLength = 255
            Me.columnTexto12.MaxLength = 255
            Me.columnTexto13.MaxLength = 255
            Me.columnTexto14.MaxLength = 255
            Me.columnTexto15.MaxLength = 255
            Me.columnTexto16.MaxLength = 255
            Me.columnTexto17.MaxLength = 255
            Me.columnTexto18.MaxLength = 255
            Me.columnTexto19.MaxLength = 255
            Me.columnTexto20.MaxLength = 255
            Me.columnMemo1.MaxLength = 250
            Me.columnTexto21.MaxLength = 255
            Me.columnTexto22.MaxLength = 255
            Me.columnTexto23.MaxLength = 255
            Me.columnTexto24.MaxLength = 255
            Me.columnTexto25.MaxLength = 255
            Me.columnTexto26.MaxLength = 255
            Me.columnTexto27.MaxLength = 255
            Me.columnTexto28.MaxLength = 255
            Me.columnTexto29.MaxLength = 255
            Me.columnTexto30.MaxLength = 255
            Me.columnTexto31.MaxLength = 255
            Me.columnTexto32.MaxLength = 255
            Me.columnTexto33.MaxLength = 255
            Me.columnTexto34.MaxLength = 255
            Me.columnTexto35.MaxLength = 255
            Me.columnMemo2.MaxLength = 536870910
            Me.columnMemo3.MaxLength = 536870910
            Me.columnMemo4.MaxLength = 536870910
            Me.columnMemo5.MaxLength = 536870910
            Me.columnTexto36.MaxLength = 255
            Me.columnTexto37.MaxLength = 255
            Me.columnTexto38.MaxLength = 255
            Me.columnTexto39.MaxLength = 255
            Me.columnTexto40.MaxLength = 255
            Me.columnTexto41.MaxLength = 255
            Me.columnTexto42.MaxLength = 255
            Me.columnTexto43.MaxLength = 255
            Me.columnTexto44.MaxLength = 255
            Me.columnTexto45.MaxLength = 255
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Function NewInformesRow() As InformesRow
            Return CType(Me.NewRow,InformesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New InformesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(InformesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.InformesRowChangedEvent) Is Nothing) Then
                RaiseEvent InformesRowChanged(Me, New InformesRowChangeEvent(CType(e.Row,InformesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.InformesRowChangingEvent) Is Nothing) Then
                RaiseEvent InformesRowChanging(Me, New InformesRowChangeEvent(CType(e.Row,InformesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.InformesRowDeletedEvent) Is Nothing) Then
                RaiseEvent InformesRowDeleted(Me, New InformesRowChangeEvent(CType(e.Row,InformesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.InformesRowDeletingEvent) Is Nothing) Then
                RaiseEvent InformesRowDeleting(Me, New InformesRowChangeEvent(CType(e.Row,InformesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Sub RemoveInformesRow(ByVal row As InformesRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
