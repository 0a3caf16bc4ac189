Imports System.Data.OleDb

Namespace Global.Buscar

    ''' <summary>
    ''' El buscador de empleados que llama 019_Empleados (005_Buscar no lo tiene): el de 005 con la consulta
    ''' de Empleados. Devuelve "código-nombre", o BusquedaCancelada si no se elige nada.
    ''' </summary>
    Public Class Empleados
        Public ReadOnly Property BusquedaCancelada As String = "NINGUNO"

        Public Function Buscar(ByVal con As OleDbConnection) As String
            Dim resultado As String = BusquedaCancelada
            Dim frm As New frm_Principal(con, "select IdEmpleado, Nombre, Apellidos from Empleados")
            If frm.ShowDialog() = DialogResult.OK Then
                resultado = Replace(frm.MyResultado, "_", "-", 1, 1)
            End If
            Return resultado
        End Function
    End Class

End Namespace
