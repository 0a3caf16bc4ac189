' Holds a nested pair of strings that the constructor sets once and read-only properties expose.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Private Class FlagItem
        ''' <summary>
        ''' Both arguments are stored as given without checks, so Key or Value can be Nothing.
        ''' </summary>
        Public Sub New(clave As String, valor As String)
            _pairKey = clave
            _pairValue = valor
        End Sub
        Private _pairKey As String
        ''' <summary>
        ''' No setter exists, so the pair cannot change after construction.
        ''' </summary>
        Public ReadOnly Property Key() As String
            Get
                Return _pairKey
            End Get
        End Property

        Private _pairValue As String
        Public ReadOnly Property Value() As String
            Get
                Return _pairValue
            End Get
        End Property


    End Class
End Class
