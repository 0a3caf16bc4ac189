Partial Class frmFechas

    ' Con más de cuatro terminales, el diálogo ofrece elegir uno (Opciones_Terminal).
    Private Const SI As String = "SI"
    Private Const sqlCantidadTerminales As String = "SELECT COUNT(*) AS cantidad FROM Opciones_Terminal"
    Private Const sqlterminalesAdmin As String = "SELECT terminal FROM Opciones_Terminal"
    Private Const sqlterminales As String = "SELECT terminal FROM Opciones_Terminal ORDER BY terminal"

    ' Los listados de 031 leen el periodo elegido con estos nombres.
    Public ReadOnly Property fechaDesde As Date
        Get
            Return _fechaDesde
        End Get
    End Property
    Public ReadOnly Property fechaHasta As Date
        Get
            Return _fechaHasta
        End Get
    End Property

End Class
