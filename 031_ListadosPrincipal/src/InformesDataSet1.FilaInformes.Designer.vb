Partial Public Class InformesDataSet1
    Inherits Global.System.Data.DataSet
    
    Partial Public Class InformesRow
        Inherits Global.System.Data.DataRow
        
        Private _informesDataTable As InformesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico10() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico10Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico11() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico11Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico12() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico12Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico13() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico13Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico14() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico14Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico15() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico15Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico15Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico16() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico16Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico16Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico17() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico17Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico17Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico18() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico18Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico18Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico19() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico19Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico19Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico20() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico20Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico20Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Memo1() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Memo1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Memo1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha1() As Date
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Fecha1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Fecha1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha2() As Date
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Fecha2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Fecha2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha3() As Date
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Fecha3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Fecha3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha4() As Date
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Fecha4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Fecha4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Fecha5() As Date
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Fecha5Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Fecha5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico21() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico21Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Numerico22() As Double
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Numerico22Column),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Numerico22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto21() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto21Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto21Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto22() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto22Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto22Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto23() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto23Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto23Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto24() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto24Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto24Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto25() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto25Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto25Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto26() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto26Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto26Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto27() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto27Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto27Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto28() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto28Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto28Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto29() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto29Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto29Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto30() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto30Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto30Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto31() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto31Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto31Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto32() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto32Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto32Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto33() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto33Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto33Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto34() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto34Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto34Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Texto35() As String
            Get
                Try 
                    Return CType(Me(Me._informesDataTable.Texto35Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException(Global.Listados_Principal.My.Resources.Resources.ErrorValue, e)
                End Try
            End Get
            Set
                Me(Me._informesDataTable.Texto35Column) = value
            End Set
        End Property
        
    End Class
    
End Class
