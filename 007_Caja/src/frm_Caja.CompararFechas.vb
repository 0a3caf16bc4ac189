' Orders grid rows by the date in their "Fecha" cell, earliest first unless _sortDirection is
' Descending.
Imports TIMER = System.Threading.Timer
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Public Class frm_Caja
    Inherits Form

    Partial Public Class RowComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim fila1 As DataGridViewRow = x
            Dim fila2 As DataGridViewRow = y
            ' Each cell value is converted implicitly to Date.
            Dim Fecha1 As Date = fila1.Cells("Fecha").Value
            Dim Fecha2 As Date = fila2.Cells("Fecha").Value

            ' CompareTo gives a negative number when Fecha1 is earlier, so 1 March before 5 March
            ' yields negative; equal dates give zero.
            Dim CompareResult As Integer = Fecha1.CompareTo(Fecha2)
            ' Only Descending flips the date order.
            If _sortDirection = SortOrder.Descending Then CompareResult = -CompareResult
            Return CompareResult
        End Function
    End Class


End Class
