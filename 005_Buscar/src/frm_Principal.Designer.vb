Partial Class frm_Principal
    Inherits System.Windows.Forms.Form

    Friend WithEvents bt_letra68 As Button
    Friend WithEvents bt_letra83 As Button
    Friend WithEvents bt_letra65 As Button
    Friend WithEvents bt_letra80 As Button
    Friend WithEvents bt_letra79 As Button
    Friend WithEvents bt_letra73 As Button
    Friend WithEvents bt_letra85 As Button
    Friend WithEvents bt_letra89 As Button
    Friend WithEvents bt_letra84 As Button
    Friend WithEvents bt_letra82 As Button
    Friend WithEvents bt_letra69 As Button
    Friend WithEvents bt_letra87 As Button
    Friend WithEvents bt_letra81 As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents grid_resultado As DataGridView
    Friend WithEvents Label11 As Label
    Friend WithEvents cmdLimpiar As Button
    Friend WithEvents cmdBuscar As Button
    Friend WithEvents fechaHasta As DateTimePicker
    Friend WithEvents Label10 As Label
    Friend WithEvents fechaDesde As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents txtDNI As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtEmail As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtCodigo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtMovil As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtTelefono As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtApellidos As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents frEmpleados As Panel
    Friend WithEvents txtDNIEmp As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtCodEmp As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents txtMovilEmp As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtTlfEmp As TextBox
End Class
