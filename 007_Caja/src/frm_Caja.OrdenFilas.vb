' Nested comparer inside frm_Caja that holds the sort order given to its constructor.
Imports System.Data.SqlClient
Imports System.Threading
Imports GoogleSearchAPI

Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Partial Public Class RowComparer
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Set only by the constructor in the shown code.
        ''' </summary>
        Private _sortDirection As SortOrder

        Public Sub New(ByVal sortOrder As SortOrder)
            _sortDirection = sortOrder
        End Sub

    End Class

End Class
