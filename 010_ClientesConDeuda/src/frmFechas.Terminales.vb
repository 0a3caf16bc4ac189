Partial Class frmFechas

    ' Con más de cuatro terminales, el diálogo ofrece elegir uno (Opciones_Terminal).
    Private Const SI As String = "SI"
    Private Const sqlCantidadTerminales As String = "SELECT COUNT(*) AS cantidad FROM Opciones_Terminal"
    Private Const sqlterminalesAdmin As String = "SELECT terminal FROM Opciones_Terminal"
    Private Const sqlterminales As String = "SELECT terminal FROM Opciones_Terminal ORDER BY terminal"

End Class
