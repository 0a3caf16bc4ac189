<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.LblInfo_Zoom3 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom4 = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom1 = New System.Windows.Forms.Label()
        Me.lblInfo_bandera = New System.Windows.Forms.Label()
        Me.LblInfo_Zoom2 = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdComparacionVentasUnEmpleado = New System.Windows.Forms.Button()
        Me.cmdVentasUnEmpleado = New System.Windows.Forms.Button()
        Me.cmdComparacionVentasXEmpleados = New System.Windows.Forms.Button()
        Me.cmdVentasXEmpleados = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.cmdVentasXAños = New System.Windows.Forms.Button()
        Me.cmdComparacion = New System.Windows.Forms.Button()
        Me.cmdVentasXMeses = New System.Windows.Forms.Button()
        Me.cmdVentasXDias = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.cmdSemanasConMasCitas = New System.Windows.Forms.Button()
        Me.cmdVentasXClientes = New System.Windows.Forms.Button()
        Me.cmdCitasXDias = New System.Windows.Forms.Button()
        Me.cmdCitasXEmpleadoComparado = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.cmdVentasXprod = New System.Windows.Forms.Button()
        Me.cmdVentasXSeccionesComparado = New System.Windows.Forms.Button()
        Me.cmdVentasXFormasPagoComparado = New System.Windows.Forms.Button()
        Me.cmdVentasXFormasPago = New System.Windows.Forms.Button()
        Me.cmdVentasXTipoTarta = New System.Windows.Forms.Button()
        Me.cmdVentasXSecciones = New System.Windows.Forms.Button()
        Me.cmdVentasXTipoComparado = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.lblDll = New System.Windows.Forms.Label()
        Me.pbProgreso = New System.Windows.Forms.ProgressBar()
        Me.cmd_Ayuda = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.cmdAyudaHtml = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.tmrProgreso = New System.Windows.Forms.Timer(Me.components)
        Me.cmdTicketMedio = New System.Windows.Forms.Button()
        Me.frHijo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 100
        '
        'LblInfo_Zoom3
        '
        resources.ApplyResources(Me.LblInfo_Zoom3, traducir(46048))
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.Name = traducir(46048)
        '
        'LblInfo_Zoom4
        '
        resources.ApplyResources(Me.LblInfo_Zoom4, traducir(46075))
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.Name = traducir(46075)
        '
        'LblInfo_Zoom1
        '
        resources.ApplyResources(Me.LblInfo_Zoom1, traducir(46102))
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.Name = traducir(46102)
        '
        'lblInfo_bandera
        '
        resources.ApplyResources(Me.lblInfo_bandera, traducir(46129))
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.Name = traducir(46129)
        '
        'LblInfo_Zoom2
        '
        resources.ApplyResources(Me.LblInfo_Zoom2, traducir(46160))
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.Name = traducir(46160)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.Panel6)
        Me.frHijo.Controls.Add(Me.Panel5)
        Me.frHijo.Controls.Add(Me.Panel4)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        resources.ApplyResources(Me.frHijo, traducir(46187))
        Me.frHijo.Name = traducir(46187)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdComparacionVentasUnEmpleado)
        Me.Panel2.Controls.Add(Me.cmdVentasUnEmpleado)
        Me.Panel2.Controls.Add(Me.cmdComparacionVentasXEmpleados)
        Me.Panel2.Controls.Add(Me.cmdVentasXEmpleados)
        Me.Panel2.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel2, traducir(41351))
        Me.Panel2.Name = traducir(41351)
        '
        'cmdComparacionVentasUnEmpleado
        '
        Me.cmdComparacionVentasUnEmpleado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdComparacionVentasUnEmpleado, traducir(46200))
        Me.cmdComparacionVentasUnEmpleado.Name = traducir(46200)
        Me.cmdComparacionVentasUnEmpleado.UseVisualStyleBackColor = False
        '
        'cmdVentasUnEmpleado
        '
        Me.cmdVentasUnEmpleado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasUnEmpleado, traducir(46261))
        Me.cmdVentasUnEmpleado.Name = traducir(46261)
        Me.cmdVentasUnEmpleado.UseVisualStyleBackColor = False
        '
        'cmdComparacionVentasXEmpleados
        '
        Me.cmdComparacionVentasXEmpleados.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdComparacionVentasXEmpleados, traducir(46300))
        Me.cmdComparacionVentasXEmpleados.Name = traducir(46300)
        Me.cmdComparacionVentasXEmpleados.UseVisualStyleBackColor = False
        '
        'cmdVentasXEmpleados
        '
        Me.cmdVentasXEmpleados.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXEmpleados, traducir(46361))
        Me.cmdVentasXEmpleados.Name = traducir(46361)
        Me.cmdVentasXEmpleados.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, traducir(36350))
        Me.Label2.Name = traducir(36350)
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cmdVentasXAños)
        Me.Panel6.Controls.Add(Me.cmdComparacion)
        Me.Panel6.Controls.Add(Me.cmdVentasXMeses)
        Me.Panel6.Controls.Add(Me.cmdVentasXDias)
        Me.Panel6.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel6, traducir(46400))
        Me.Panel6.Name = traducir(46400)
        '
        'cmdVentasXAños
        '
        Me.cmdVentasXAños.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXAños, traducir(46413))
        Me.cmdVentasXAños.Name = traducir(46413)
        Me.cmdVentasXAños.UseVisualStyleBackColor = False
        '
        'cmdComparacion
        '
        Me.cmdComparacion.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdComparacion, traducir(46442))
        Me.cmdComparacion.Name = traducir(46442)
        Me.cmdComparacion.UseVisualStyleBackColor = False
        '
        'cmdVentasXMeses
        '
        Me.cmdVentasXMeses.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXMeses, traducir(46471))
        Me.cmdVentasXMeses.Name = traducir(46471)
        Me.cmdVentasXMeses.UseVisualStyleBackColor = False
        '
        'cmdVentasXDias
        '
        Me.cmdVentasXDias.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXDias, traducir(46502))
        Me.cmdVentasXDias.Name = traducir(46502)
        Me.cmdVentasXDias.UseVisualStyleBackColor = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, traducir(36068))
        Me.Label6.Name = traducir(36068)
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.cmdSemanasConMasCitas)
        Me.Panel5.Controls.Add(Me.cmdVentasXClientes)
        Me.Panel5.Controls.Add(Me.cmdCitasXDias)
        Me.Panel5.Controls.Add(Me.cmdCitasXEmpleadoComparado)
        Me.Panel5.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel5, traducir(36295))
        Me.Panel5.Name = traducir(36295)
        '
        'cmdSemanasConMasCitas
        '
        Me.cmdSemanasConMasCitas.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdSemanasConMasCitas, traducir(46531))
        Me.cmdSemanasConMasCitas.Name = traducir(46531)
        Me.cmdSemanasConMasCitas.UseVisualStyleBackColor = False
        '
        'cmdVentasXClientes
        '
        Me.cmdVentasXClientes.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdVentasXClientes, traducir(46574))
        Me.cmdVentasXClientes.Name = traducir(46574)
        Me.cmdVentasXClientes.UseVisualStyleBackColor = False
        '
        'cmdCitasXDias
        '
        Me.cmdCitasXDias.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdCitasXDias, traducir(46611))
        Me.cmdCitasXDias.Name = traducir(46611)
        Me.cmdCitasXDias.UseVisualStyleBackColor = False
        '
        'cmdCitasXEmpleadoComparado
        '
        Me.cmdCitasXEmpleadoComparado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdCitasXEmpleadoComparado, traducir(46638))
        Me.cmdCitasXEmpleadoComparado.Name = traducir(46638)
        Me.cmdCitasXEmpleadoComparado.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, traducir(36092))
        Me.Label5.Name = traducir(36092)
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdTicketMedio)
        Me.Panel4.Controls.Add(Me.cmdVentasXprod)
        Me.Panel4.Controls.Add(Me.cmdVentasXSeccionesComparado)
        Me.Panel4.Controls.Add(Me.cmdVentasXFormasPagoComparado)
        Me.Panel4.Controls.Add(Me.cmdVentasXFormasPago)
        Me.Panel4.Controls.Add(Me.cmdVentasXTipoTarta)
        Me.Panel4.Controls.Add(Me.cmdVentasXSecciones)
        Me.Panel4.Controls.Add(Me.cmdVentasXTipoComparado)
        Me.Panel4.Controls.Add(Me.Label4)
        resources.ApplyResources(Me.Panel4, traducir(46691))
        Me.Panel4.Name = traducir(46691)
        '
        'cmdVentasXprod
        '
        Me.cmdVentasXprod.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXprod, traducir(46704))
        Me.cmdVentasXprod.Name = traducir(46704)
        Me.cmdVentasXprod.UseVisualStyleBackColor = False
        '
        'cmdVentasXSeccionesComparado
        '
        Me.cmdVentasXSeccionesComparado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXSeccionesComparado, traducir(46733))
        Me.cmdVentasXSeccionesComparado.Name = traducir(46733)
        Me.cmdVentasXSeccionesComparado.UseVisualStyleBackColor = False
        '
        'cmdVentasXFormasPagoComparado
        '
        Me.cmdVentasXFormasPagoComparado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXFormasPagoComparado, traducir(46790))
        Me.cmdVentasXFormasPagoComparado.Name = traducir(46790)
        Me.cmdVentasXFormasPagoComparado.UseVisualStyleBackColor = False
        '
        'cmdVentasXFormasPago
        '
        Me.cmdVentasXFormasPago.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXFormasPago, traducir(46849))
        Me.cmdVentasXFormasPago.Name = traducir(46849)
        Me.cmdVentasXFormasPago.UseVisualStyleBackColor = False
        '
        'cmdVentasXTipoTarta
        '
        Me.cmdVentasXTipoTarta.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXTipoTarta, traducir(46890))
        Me.cmdVentasXTipoTarta.Name = traducir(46890)
        Me.cmdVentasXTipoTarta.UseVisualStyleBackColor = False
        '
        'cmdVentasXSecciones
        '
        Me.cmdVentasXSecciones.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXSecciones, traducir(46929))
        Me.cmdVentasXSecciones.Name = traducir(46929)
        Me.cmdVentasXSecciones.UseVisualStyleBackColor = False
        '
        'cmdVentasXTipoComparado
        '
        Me.cmdVentasXTipoComparado.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdVentasXTipoComparado, traducir(46968))
        Me.cmdVentasXTipoComparado.Name = traducir(46968)
        Me.cmdVentasXTipoComparado.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, traducir(36138))
        Me.Label4.Name = traducir(36138)
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, traducir(47015))
        Me.fr_SeparacionH1.Name = traducir(47015)
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, traducir(35714))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = traducir(35714)
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, traducir(47046))
        Me.Bandera.Name = traducir(47046)
        Me.Bandera.TabStop = False
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.fr_botones.Controls.Add(Me.lblDll)
        Me.fr_botones.Controls.Add(Me.pbProgreso)
        Me.fr_botones.Controls.Add(Me.cmd_Ayuda)
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        Me.fr_botones.Controls.Add(Me.cmdAyudaHtml)
        resources.ApplyResources(Me.fr_botones, traducir(47061))
        Me.fr_botones.Name = traducir(47061)
        '
        'lblDll
        '
        resources.ApplyResources(Me.lblDll, traducir(47082))
        Me.lblDll.Name = traducir(47082)
        '
        'pbProgreso
        '
        resources.ApplyResources(Me.pbProgreso, traducir(47095))
        Me.pbProgreso.Name = traducir(47095)
        '
        'cmd_Ayuda
        '
        Me.cmd_Ayuda.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        resources.ApplyResources(Me.cmd_Ayuda, traducir(47116))
        Me.cmd_Ayuda.Name = traducir(47116)
        Me.cmd_Ayuda.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        resources.ApplyResources(Me.cmd_Salir, traducir(47135))
        Me.cmd_Salir.Name = traducir(47135)
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'cmdAyudaHtml
        '
        Me.cmdAyudaHtml.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        resources.ApplyResources(Me.cmdAyudaHtml, traducir(47154))
        Me.cmdAyudaHtml.Name = traducir(47154)
        Me.cmdAyudaHtml.UseVisualStyleBackColor = False
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, traducir(47179))
        Me.ImagenTitulo.Name = traducir(47179)
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        resources.ApplyResources(Me.Frame4, traducir(47204))
        Me.Frame4.Name = traducir(47204)
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lbIdiomas, traducir(47217))
        Me.lbIdiomas.FormattingEnabled = True
        Me.lbIdiomas.Items.AddRange(New Object() {resources.GetString(traducir(47236)), resources.GetString(traducir(47267)), resources.GetString(traducir(47300)), resources.GetString(traducir(47333)), resources.GetString(traducir(47366)), resources.GetString(traducir(47399)), resources.GetString(traducir(47432))})
        Me.lbIdiomas.Name = traducir(47217)
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.fr_Zoom4, traducir(47465))
        Me.fr_Zoom4.Name = traducir(47465)
        Me.fr_Zoom4.UseVisualStyleBackColor = False
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, traducir(47482))
        Me.fr_Zoom3.Name = traducir(47482)
        Me.fr_Zoom3.UseVisualStyleBackColor = False
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, traducir(47499))
        Me.fr_Zoom2.Name = traducir(47499)
        Me.fr_Zoom2.UseVisualStyleBackColor = False
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, traducir(47516))
        Me.fr_Zoom1.Name = traducir(47516)
        Me.fr_Zoom1.UseVisualStyleBackColor = False
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        resources.ApplyResources(Me.fr_cabecera, traducir(47533))
        Me.fr_cabecera.Name = traducir(47533)
        '
        'cmdTicketMedio
        '
        Me.cmdTicketMedio.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        resources.ApplyResources(Me.cmdTicketMedio, traducir(47556))
        Me.cmdTicketMedio.Name = traducir(47556)
        Me.cmdTicketMedio.UseVisualStyleBackColor = False
        '
        'frmPrincipal
        '
        resources.ApplyResources(Me, traducir(47585))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = traducir(47596)
        Me.frHijo.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.fr_cabecera.ResumeLayout(False)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents cmdVentasXFormasPago As System.Windows.Forms.Button
    Friend WithEvents tmrProgreso As System.Windows.Forms.Timer
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdVentasXSeccionesComparado As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXFormasPagoComparado As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXTipoTarta As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXSecciones As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXTipoComparado As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdSemanasConMasCitas As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXClientes As System.Windows.Forms.Button
    Friend WithEvents cmdCitasXDias As System.Windows.Forms.Button
    Friend WithEvents cmdCitasXEmpleadoComparado As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents pbProgreso As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents cmdVentasXDias As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdVentasXMeses As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXAños As System.Windows.Forms.Button
    Friend WithEvents cmdComparacion As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdVentasXEmpleados As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdComparacionVentasXEmpleados As System.Windows.Forms.Button
    Friend WithEvents cmdVentasUnEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmdComparacionVentasUnEmpleado As System.Windows.Forms.Button
    Friend WithEvents cmdAyudaHtml As System.Windows.Forms.Button
    Friend WithEvents cmdVentasXprod As System.Windows.Forms.Button
    Friend WithEvents lblDll As System.Windows.Forms.Label
    Friend WithEvents cmdTicketMedio As Button
End Class
