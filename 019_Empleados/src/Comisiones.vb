Namespace Global.Comisiones

    ''' <summary>
    ''' La pantalla de comisiones de los empleados que abre cmdContConfi. No está en el repositorio: queda una
    ''' ventana vacía, abierta una sola vez como la de Empleados.
    ''' </summary>
    Public Class frm_Principal
        Inherits Form

        Private Shared _instancia As frm_Principal

        Public Shared ReadOnly Property Instance(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String,
                ByVal tamaño As Global.Utilidades.Redimensionar, ByVal idiomaTrad As String) As frm_Principal
            Get
                If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frm_Principal With {.Name = "frm_Principal"}
                Return _instancia
            End Get
        End Property
    End Class

End Namespace
