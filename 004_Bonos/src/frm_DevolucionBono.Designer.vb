' The refund window's designer body, which is not in this repository: the controls frm_DevolucionBono declares, in
' the plainest layout that shows them (header, buttons, the voucher's data and price, keypad, payment methods,
' print option, employees and debt panels), with the names and texts its code reads.
Partial Public Class frm_DevolucionBono

    Private Function Etiqueta(nombre As String, texto As String, x As Integer, y As Integer, Optional ancho As Integer = 200) As Label
        Return New Label() With {.Name = nombre, .Text = texto, .Location = New Point(x, y), .Size = New Size(ancho, 25)}
    End Function

    Private Function Boton(nombre As String, texto As String, x As Integer, y As Integer, Optional ancho As Integer = 90, Optional alto As Integer = 40) As Button
        Return New Button() With {.Name = nombre, .Text = texto, .Location = New Point(x, y), .Size = New Size(ancho, alto)}
    End Function

    Private Function Marco(nombre As String, x As Integer, y As Integer, ancho As Integer, alto As Integer) As Panel
        Return New Panel() With {.Name = nombre, .Location = New Point(x, y), .Size = New Size(ancho, alto)}
    End Function

    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.fr_cabecera = Marco("fr_cabecera", 0, 0, 1000, 700)
        Me.lblTitulo = Etiqueta("lblTitulo", "Devolución de bono", 10, 10, 500)
        Me.ImagenTitulo = Boton("ImagenTitulo", "", 520, 5, 40, 40)
        Me.Bandera = New PictureBox() With {.Name = "Bandera", .Location = New Point(570, 5), .Size = New Size(40, 40)}
        Me.lblInfo_bandera = Etiqueta("lblInfo_bandera", "", 570, 48, 80)
        Me.Frame4 = Marco("Frame4", 620, 5, 370, 45)
        Me.fr_Zoom1 = Boton("fr_Zoom1", "1", 0, 0, 40, 40) : Me.fr_Zoom2 = Boton("fr_Zoom2", "2", 45, 0, 40, 40)
        Me.fr_Zoom3 = Boton("fr_Zoom3", "3", 90, 0, 40, 40) : Me.fr_Zoom4 = Boton("fr_Zoom4", "4", 135, 0, 40, 40)
        Me.lbIdiomas = New ListBox() With {.Name = "lbIdiomas", .Location = New Point(180, 0), .Size = New Size(180, 40), .Visible = False}
        Me.Frame4.Controls.AddRange(New Control() {Me.fr_Zoom1, Me.fr_Zoom2, Me.fr_Zoom3, Me.fr_Zoom4, Me.lbIdiomas})
        Me.LblInfo_Zoom1 = Etiqueta("LblInfo_Zoom1", "", 620, 52, 80) : Me.LblInfo_Zoom2 = Etiqueta("LblInfo_Zoom2", "", 700, 52, 80)
        Me.LblInfo_Zoom3 = Etiqueta("LblInfo_Zoom3", "", 780, 52, 80) : Me.LblInfo_Zoom4 = Etiqueta("LblInfo_Zoom4", "", 860, 52, 80)
        Me.fr_botones = Marco("fr_botones", 10, 640, 980, 50)
        Me.cmdAceptar = Boton("cmdAceptar", "Aceptar", 0, 5) : Me.cmd_Ayuda = Boton("cmd_Ayuda", "Ayuda", 700, 5)
        Me.cmdAyudaHtml = Boton("cmdAyudaHtml", "?", 795, 5, 40) : Me.cmd_Salir = Boton("cmd_Salir", "Salir", 880, 5)
        Me.fr_botones.Controls.AddRange(New Control() {Me.cmdAceptar, Me.cmd_Ayuda, Me.cmdAyudaHtml, Me.cmd_Salir})

        Me.frHijo = Marco("frHijo", 10, 80, 980, 550)
        Me.fr_SeparacionH1 = Marco("fr_SeparacionH1", 0, 0, 980, 2)
        Me.fr_SeparacionV = Marco("fr_SeparacionV", 640, 5, 2, 540)
        Me.Panel1 = Marco("Panel1", 0, 5, 630, 540)
        Me.Panel2 = Marco("Panel2", 0, 0, 630, 200)
        Me.Label1 = Etiqueta("Label1", "Cliente", 0, 0) : Me.lblCliente = Etiqueta("lblCliente", "", 210, 0, 400)
        Me.Label3 = Etiqueta("Label3", "Servicio", 0, 30) : Me.lblServicio = Etiqueta("lblServicio", "", 210, 30, 400)
        Me.Label4 = Etiqueta("Label4", "Sesiones", 0, 60) : Me.lblNumSesiones = Etiqueta("lblNumSesiones", "", 210, 60)
        Me.Label2 = Etiqueta("Label2", "Sesiones utilizadas", 0, 90) : Me.lblSesionesUtil = Etiqueta("lblSesionesUtil", "", 210, 90)
        Me.Label11 = Etiqueta("Label11", "Precio", 0, 120) : Me.lblPrecio = Etiqueta("lblPrecio", "", 210, 120)
        Me.Label12 = Etiqueta("Label12", "Importe a devolver", 0, 150)
        Me.txtPrecio = New TextBox() With {.Name = "txtPrecio", .Location = New Point(210, 150), .Size = New Size(200, 25)}
        Me.Panel2.Controls.AddRange(New Control() {Me.Label1, Me.lblCliente, Me.Label3, Me.lblServicio, Me.Label4, Me.lblNumSesiones, Me.Label2, Me.lblSesionesUtil, Me.Label11, Me.lblPrecio, Me.Label12, Me.txtPrecio})
        Me.Panel3 = Marco("Panel3", 0, 205, 630, 230)
        Me.Label8 = Etiqueta("Label8", "Forma de pago", 0, 0)
        Me.lblNomFPago = Etiqueta("lblNomFPago", "", 210, 0, 400)
        Me.panelFormasPago = New PanelTactil.PanelTactil() With {.Name = "panelFormasPago", .Location = New Point(0, 30), .Size = New Size(630, 195)}
        Me.Panel3.Controls.AddRange(New Control() {Me.Label8, Me.lblNomFPago, Me.panelFormasPago})
        Me.Panel4 = Marco("Panel4", 0, 440, 630, 40)
        Me.chkImprimir = New CheckBox() With {.Name = "chkImprimir", .Text = "Imprimir", .Location = New Point(0, 5), .Size = New Size(200, 30)}
        Me.Panel4.Controls.Add(Me.chkImprimir)
        Me.frBonoDeuda = Marco("frBonoDeuda", 0, 485, 630, 50)
        Me.Label19 = Etiqueta("Label19", "", 0, 0, 300) : Me.Label20 = Etiqueta("Label20", "", 0, 25, 300)
        Me.cmdClientesConDeuda = Boton("cmdClientesConDeuda", "Deudas", 320, 5)
        Me.frBonoDeuda.Controls.AddRange(New Control() {Me.Label19, Me.Label20, Me.cmdClientesConDeuda})
        Me.Panel1.Controls.AddRange(New Control() {Me.Panel2, Me.Panel3, Me.Panel4, Me.frBonoDeuda})
        ' The keypad: 1-9, 0, the decimal comma and 00.
        Me.Button1 = Boton("Button1", "1", 660, 10, 90, 60) : Me.Button2 = Boton("Button2", "2", 760, 10, 90, 60) : Me.Button3 = Boton("Button3", "3", 860, 10, 90, 60)
        Me.Button4 = Boton("Button4", "4", 660, 80, 90, 60) : Me.Button5 = Boton("Button5", "5", 760, 80, 90, 60) : Me.Button6 = Boton("Button6", "6", 860, 80, 90, 60)
        Me.Button7 = Boton("Button7", "7", 660, 150, 90, 60) : Me.Button8 = Boton("Button8", "8", 760, 150, 90, 60) : Me.Button9 = Boton("Button9", "9", 860, 150, 90, 60)
        Me.Button10 = Boton("Button10", "0", 660, 220, 90, 60) : Me.Button11 = Boton("Button11", ",", 760, 220, 90, 60) : Me.Button12 = Boton("Button12", "00", 860, 220, 90, 60)
        Me.frHijo.Controls.AddRange(New Control() {Me.fr_SeparacionH1, Me.fr_SeparacionV, Me.Panel1, Me.Button1, Me.Button2, Me.Button3, Me.Button4, Me.Button5, Me.Button6, Me.Button7, Me.Button8, Me.Button9, Me.Button10, Me.Button11, Me.Button12})

        Me.frEmpleados = Marco("frEmpleados", 10, 80, 980, 550)
        Me.frEmpleados.Visible = False
        Me.Label9 = Etiqueta("Label9", "Empleado", 0, 0)
        Me.panelEmpleados = New PanelTactil.PanelTactil() With {.Name = "panelEmpleados", .Location = New Point(0, 30), .Size = New Size(980, 515)}
        Me.frEmpleados.Controls.AddRange(New Control() {Me.Label9, Me.panelEmpleados})
        Me.tmrResalto = New Timer(Me._components) With {.Interval = 500}

        Me.fr_cabecera.Controls.AddRange(New Control() {Me.frEmpleados, Me.lblTitulo, Me.ImagenTitulo, Me.Bandera, Me.lblInfo_bandera, Me.Frame4, Me.LblInfo_Zoom1, Me.LblInfo_Zoom2, Me.LblInfo_Zoom3, Me.LblInfo_Zoom4, Me.fr_botones, Me.frHijo})
        ' No size is set here: the form's Resize handler rescales from a base size that lanzarPrincipal sets
        ' afterwards (as in the other screens, whose sizes were in their lost .resx); it scrolls to what it holds.
        Me.AutoScroll = True
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = "frm_DevolucionBono"
        Me.Text = "Devolución de bono"
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
End Class
