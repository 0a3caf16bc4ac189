Option Strict Off
Option Explicit On

Partial Public Class InformesDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SubInformes2Row
        Inherits Global.System.Data.DataRow
        
        Private tableSubInformes2 As SubInformes2DataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto17() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto17Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto17' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto18() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto18Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto18' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto19() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto19Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto19' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto20() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto20Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto20' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico1() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico1Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico1' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico2() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico2Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico2' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico3() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico3Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico3' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico4() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico4Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico4' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico5() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico5Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico5' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico6() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico6Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico6' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico7() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico7Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico7' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico8() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico8Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico8' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico9() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico9Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico9' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico10() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico10' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico11() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico11' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico12() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico12' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico13() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico13' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico14() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico14Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico14' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico15() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico15Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico15' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico16() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico16Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico16' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico17() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico17Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico17' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico18() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico18Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico18' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico19() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico19Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico19' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico20() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico20Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico20' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo1() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Memo1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Memo1' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Memo1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha1() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Fecha1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Fecha1' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Fecha1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha2() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Fecha2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Fecha2' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Fecha2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha3() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Fecha3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Fecha3' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Fecha3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha4() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Fecha4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Fecha4' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Fecha4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha5() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Fecha5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Fecha5' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Fecha5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico21() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico21Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico21' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico22() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Numerico22Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Numerico22' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Numerico22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto21() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto21' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto22() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto22' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto23() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto23' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto24() As String
            Get
                Try 
                    Return CType(Me(Me.tableSubInformes2.Texto24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("El valor de la columna 'Texto24' de la tabla 'SubInformes2' es DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSubInformes2.Texto24Column) = value
            End Set
        End Property
        
    End Class
    
End Class
