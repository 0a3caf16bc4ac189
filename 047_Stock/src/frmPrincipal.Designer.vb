Imports Core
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
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.Frame4 = New System.Windows.Forms.Panel()
        Me.lbIdiomas = New System.Windows.Forms.ListBox()
        Me.fr_Zoom4 = New System.Windows.Forms.Button()
        Me.fr_Zoom3 = New System.Windows.Forms.Button()
        Me.fr_Zoom2 = New System.Windows.Forms.Button()
        Me.fr_Zoom1 = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.frConsInterno = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frEntradas = New System.Windows.Forms.Panel()
        Me.cmdEntradaSinPedido = New System.Windows.Forms.Button()
        Me.cmdPedidoPrevio = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fr_menu = New System.Windows.Forms.Panel()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdListados = New System.Windows.Forms.Button()
        Me.cmdCInterno = New System.Windows.Forms.Button()
        Me.cmdDevolucion = New System.Windows.Forms.Button()
        Me.cmdMovimientos = New System.Windows.Forms.Button()
        Me.cmdInventario = New System.Windows.Forms.Button()
        Me.cmdRegularizacion = New System.Windows.Forms.Button()
        Me.cmdEntrada = New System.Windows.Forms.Button()
        Me.cmdPedidos = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_Telefonos = New System.Windows.Forms.Label()
        Me.fr_SeparacionH3 = New System.Windows.Forms.Panel()
        Me.fr_SeparacionV = New System.Windows.Forms.Panel()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.cmdAsistenteIA = New System.Windows.Forms.Button()
        Me.lblDll = New System.Windows.Forms.Label()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame4.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frConsInterno.SuspendLayout()
        Me.frEntradas.SuspendLayout()
        Me.fr_menu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = EmbeddedResourceReader.ReadInt32(6500)
        '
        'LblInfo_Zoom3
        '
        resources.ApplyResources(Me.LblInfo_Zoom3, StringPool.GetString(3032))
        Me.LblInfo_Zoom3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom3.Name = StringPool.GetString(3032)
        '
        'LblInfo_Zoom4
        '
        resources.ApplyResources(Me.LblInfo_Zoom4, StringPool.GetString(2914))
        Me.LblInfo_Zoom4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom4.Name = StringPool.GetString(2914)
        '
        'LblInfo_Zoom1
        '
        resources.ApplyResources(Me.LblInfo_Zoom1, StringPool.GetString(2790))
        Me.LblInfo_Zoom1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom1.Name = StringPool.GetString(2790)
        '
        'lblInfo_bandera
        '
        resources.ApplyResources(Me.lblInfo_bandera, StringPool.GetString(2644))
        Me.lblInfo_bandera.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblInfo_bandera.Name = StringPool.GetString(2644)
        '
        'LblInfo_Zoom2
        '
        resources.ApplyResources(Me.LblInfo_Zoom2, StringPool.GetString(2522))
        Me.LblInfo_Zoom2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.LblInfo_Zoom2.Name = StringPool.GetString(2522)
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, StringPool.GetString(590))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = StringPool.GetString(590)
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, StringPool.GetString(1387))
        Me.Bandera.Name = StringPool.GetString(1387)
        Me.Bandera.TabStop = EmbeddedResourceReader.ReadInt32(6504) <> 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, StringPool.GetString(1222))
        Me.ImagenTitulo.Name = StringPool.GetString(1222)
        Me.ImagenTitulo.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6508) <> 0
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(6512), EmbeddedResourceReader.ReadInt32(6516), EmbeddedResourceReader.ReadInt32(6520))
        Me.Frame4.Controls.Add(Me.lbIdiomas)
        Me.Frame4.Controls.Add(Me.fr_Zoom4)
        Me.Frame4.Controls.Add(Me.fr_Zoom3)
        Me.Frame4.Controls.Add(Me.fr_Zoom2)
        Me.Frame4.Controls.Add(Me.fr_Zoom1)
        resources.ApplyResources(Me.Frame4, StringPool.GetString(993))
        Me.Frame4.Name = StringPool.GetString(993)
        '
        'lbIdiomas
        '
        Me.lbIdiomas.BorderStyle = CType(EmbeddedResourceReader.ReadInt32(6524), System.Windows.Forms.BorderStyle)
        resources.ApplyResources(Me.lbIdiomas, StringPool.GetString(1098))
        Me.lbIdiomas.FormattingEnabled = EmbeddedResourceReader.ReadInt32(6528) <> 0
        Dim elementosIdiomas As Object() = New Object(EmbeddedResourceReader.ReadInt32(6532) - 1) {}
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6536)) = resources.GetString(StringPool.GetString(27815))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6540)) = resources.GetString(StringPool.GetString(27846))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6544)) = resources.GetString(StringPool.GetString(27879))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6548)) = resources.GetString(StringPool.GetString(27912))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6552)) = resources.GetString(StringPool.GetString(27945))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6556)) = resources.GetString(StringPool.GetString(27978))
        elementosIdiomas(EmbeddedResourceReader.ReadInt32(6560)) = resources.GetString(StringPool.GetString(28011))
        Me.lbIdiomas.Items.AddRange(elementosIdiomas)
        Me.lbIdiomas.Name = StringPool.GetString(1098)
        '
        'fr_Zoom4
        '
        Me.fr_Zoom4.BackColor = System.Drawing.Color.LightGray
        resources.ApplyResources(Me.fr_Zoom4, StringPool.GetString(1117))
        Me.fr_Zoom4.Name = StringPool.GetString(1117)
        Me.fr_Zoom4.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6564) <> 0
        '
        'fr_Zoom3
        '
        Me.fr_Zoom3.BackColor = System.Drawing.Color.Silver
        resources.ApplyResources(Me.fr_Zoom3, StringPool.GetString(1134))
        Me.fr_Zoom3.Name = StringPool.GetString(1134)
        Me.fr_Zoom3.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6568) <> 0
        '
        'fr_Zoom2
        '
        Me.fr_Zoom2.BackColor = System.Drawing.Color.DarkGray
        Me.fr_Zoom2.FlatAppearance.BorderColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.fr_Zoom2, StringPool.GetString(1151))
        Me.fr_Zoom2.Name = StringPool.GetString(1151)
        Me.fr_Zoom2.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6572) <> 0
        '
        'fr_Zoom1
        '
        Me.fr_Zoom1.BackColor = System.Drawing.Color.Gray
        resources.ApplyResources(Me.fr_Zoom1, StringPool.GetString(1168))
        Me.fr_Zoom1.Name = StringPool.GetString(1168)
        Me.fr_Zoom1.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6576) <> 0
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        Me.fr_cabecera.Controls.Add(Me.Frame4)
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom2)
        Me.fr_cabecera.Controls.Add(Me.lblInfo_bandera)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom1)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom4)
        Me.fr_cabecera.Controls.Add(Me.LblInfo_Zoom3)
        resources.ApplyResources(Me.fr_cabecera, StringPool.GetString(970))
        Me.fr_cabecera.Name = StringPool.GetString(970)
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(6580), EmbeddedResourceReader.ReadInt32(6584), EmbeddedResourceReader.ReadInt32(6588))
        Me.frHijo.Controls.Add(Me.lblDll)
        Me.frHijo.Controls.Add(Me.BotonAyuda1)
        Me.frHijo.Controls.Add(Me.frConsInterno)
        Me.frHijo.Controls.Add(Me.frEntradas)
        Me.frHijo.Controls.Add(Me.fr_menu)
        Me.frHijo.Controls.Add(Me.cmd_Salir)
        Me.frHijo.Controls.Add(Me.Panel2)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH3)
        Me.frHijo.Controls.Add(Me.fr_SeparacionV)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Controls.Add(Me.cmdAsistenteIA)
        resources.ApplyResources(Me.frHijo, StringPool.GetString(1435))
        Me.frHijo.Name = StringPool.GetString(1435)
        '
        'BotonAyuda1
        '
        resources.ApplyResources(Me.BotonAyuda1, StringPool.GetString(3870))
        Me.BotonAyuda1.Name = StringPool.GetString(3870)
        Me.BotonAyuda1.WebAyuda = StringPool.GetString(3893)
        '
        'frConsInterno
        '
        Me.frConsInterno.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.frConsInterno.Controls.Add(Me.Button5)
        Me.frConsInterno.Controls.Add(Me.Button6)
        Me.frConsInterno.Controls.Add(Me.Button7)
        Me.frConsInterno.Controls.Add(Me.Button8)
        Me.frConsInterno.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.frConsInterno, StringPool.GetString(28044))
        Me.frConsInterno.Name = StringPool.GetString(28044)
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button5, StringPool.GetString(28071))
        Me.Button5.Name = StringPool.GetString(28071)
        Me.Button5.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6592) <> 0
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button6, StringPool.GetString(28086))
        Me.Button6.Name = StringPool.GetString(28086)
        Me.Button6.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6596) <> 0
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button7, StringPool.GetString(28101))
        Me.Button7.Name = StringPool.GetString(28101)
        Me.Button7.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6600) <> 0
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button8, StringPool.GetString(28116))
        Me.Button8.Name = StringPool.GetString(28116)
        Me.Button8.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6604) <> 0
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, StringPool.GetString(162))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Name = StringPool.GetString(162)
        '
        'frEntradas
        '
        Me.frEntradas.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.frEntradas.Controls.Add(Me.cmdEntradaSinPedido)
        Me.frEntradas.Controls.Add(Me.cmdPedidoPrevio)
        Me.frEntradas.Controls.Add(Me.Label3)
        resources.ApplyResources(Me.frEntradas, StringPool.GetString(28131))
        Me.frEntradas.Name = StringPool.GetString(28131)
        '
        'cmdEntradaSinPedido
        '
        Me.cmdEntradaSinPedido.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdEntradaSinPedido, StringPool.GetString(28152))
        Me.cmdEntradaSinPedido.Name = StringPool.GetString(28152)
        Me.cmdEntradaSinPedido.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6608) <> 0
        '
        'cmdPedidoPrevio
        '
        Me.cmdPedidoPrevio.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdPedidoPrevio, StringPool.GetString(28191))
        Me.cmdPedidoPrevio.Name = StringPool.GetString(28191)
        Me.cmdPedidoPrevio.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6612) <> 0
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, StringPool.GetString(2082))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Name = StringPool.GetString(2082)
        '
        'fr_menu
        '
        Me.fr_menu.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fr_menu.Controls.Add(Me.LocucionVoz1)
        Me.fr_menu.Controls.Add(Me.Button1)
        Me.fr_menu.Controls.Add(Me.cmdListados)
        Me.fr_menu.Controls.Add(Me.cmdCInterno)
        Me.fr_menu.Controls.Add(Me.cmdDevolucion)
        Me.fr_menu.Controls.Add(Me.cmdMovimientos)
        Me.fr_menu.Controls.Add(Me.cmdInventario)
        Me.fr_menu.Controls.Add(Me.cmdRegularizacion)
        Me.fr_menu.Controls.Add(Me.cmdEntrada)
        Me.fr_menu.Controls.Add(Me.cmdPedidos)
        Me.fr_menu.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.fr_menu, StringPool.GetString(28222))
        Me.fr_menu.Name = StringPool.GetString(28222)
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = StringPool.GetString(4563)
        Me.LocucionVoz1.AudiosNomPrograma = StringPool.GetString(28237)
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = StringPool.GetString(28246)
        Me.LocucionVoz1.CambiarTextoBoton = StringPool.GetString(3538)
        Me.LocucionVoz1.IdAudio = ""
        resources.ApplyResources(Me.LocucionVoz1, StringPool.GetString(3554))
        Me.LocucionVoz1.Name = StringPool.GetString(3554)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Button1, StringPool.GetString(1295))
        Me.Button1.Name = StringPool.GetString(1295)
        Me.Button1.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6616) <> 0
        '
        'cmdListados
        '
        Me.cmdListados.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdListados, StringPool.GetString(28257))
        Me.cmdListados.Name = StringPool.GetString(28257)
        Me.cmdListados.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6620) <> 0
        '
        'cmdCInterno
        '
        Me.cmdCInterno.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdCInterno, StringPool.GetString(28280))
        Me.cmdCInterno.Name = StringPool.GetString(28280)
        Me.cmdCInterno.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6624) <> 0
        '
        'cmdDevolucion
        '
        Me.cmdDevolucion.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdDevolucion, StringPool.GetString(28303))
        Me.cmdDevolucion.Name = StringPool.GetString(28303)
        Me.cmdDevolucion.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6628) <> 0
        '
        'cmdMovimientos
        '
        Me.cmdMovimientos.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdMovimientos, StringPool.GetString(28330))
        Me.cmdMovimientos.Name = StringPool.GetString(28330)
        Me.cmdMovimientos.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6632) <> 0
        '
        'cmdInventario
        '
        Me.cmdInventario.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdInventario, StringPool.GetString(28359))
        Me.cmdInventario.Name = StringPool.GetString(28359)
        Me.cmdInventario.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6636) <> 0
        '
        'cmdRegularizacion
        '
        Me.cmdRegularizacion.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdRegularizacion, StringPool.GetString(28386))
        Me.cmdRegularizacion.Name = StringPool.GetString(28386)
        Me.cmdRegularizacion.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6640) <> 0
        '
        'cmdEntrada
        '
        Me.cmdEntrada.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdEntrada, StringPool.GetString(28421))
        Me.cmdEntrada.Name = StringPool.GetString(28421)
        Me.cmdEntrada.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6644) <> 0
        '
        'cmdPedidos
        '
        Me.cmdPedidos.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmdPedidos, StringPool.GetString(28442))
        Me.cmdPedidos.Name = StringPool.GetString(28442)
        Me.cmdPedidos.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6648) <> 0
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, StringPool.GetString(2271))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Name = StringPool.GetString(2271)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.cmd_Salir, StringPool.GetString(1341))
        Me.cmd_Salir.Name = StringPool.GetString(1341)
        Me.cmd_Salir.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6652) <> 0
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.DarkGray
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.lbl_Telefonos)
        resources.ApplyResources(Me.Panel2, StringPool.GetString(28463))
        Me.Panel2.Name = StringPool.GetString(28463)
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, StringPool.GetString(1547))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Name = StringPool.GetString(1547)
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, StringPool.GetString(269))
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Name = StringPool.GetString(269)
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, StringPool.GetString(1825))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Name = StringPool.GetString(1825)
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PictureBox1, StringPool.GetString(28476))
        Me.PictureBox1.Name = StringPool.GetString(28476)
        Me.PictureBox1.TabStop = EmbeddedResourceReader.ReadInt32(6656) <> 0
        '
        'lbl_Telefonos
        '
        resources.ApplyResources(Me.lbl_Telefonos, StringPool.GetString(28499))
        Me.lbl_Telefonos.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_Telefonos.Name = StringPool.GetString(28499)
        '
        'fr_SeparacionH3
        '
        Me.fr_SeparacionH3.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH3, StringPool.GetString(28526))
        Me.fr_SeparacionH3.Name = StringPool.GetString(28526)
        '
        'fr_SeparacionV
        '
        Me.fr_SeparacionV.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionV, StringPool.GetString(28557))
        Me.fr_SeparacionV.Name = StringPool.GetString(28557)
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, StringPool.GetString(2491))
        Me.fr_SeparacionH1.Name = StringPool.GetString(2491)
        '
        'cmdAsistenteIA
        '
        Me.cmdAsistenteIA.BackColor = System.Drawing.Color.FromArgb(EmbeddedResourceReader.ReadInt32(6660), EmbeddedResourceReader.ReadInt32(6664), EmbeddedResourceReader.ReadInt32(6668))
        resources.ApplyResources(Me.cmdAsistenteIA, StringPool.GetString(28586))
        Me.cmdAsistenteIA.Name = StringPool.GetString(28586)
        Me.cmdAsistenteIA.UseVisualStyleBackColor = EmbeddedResourceReader.ReadInt32(6672) <> 0
        '
        'lblDll
        '
        resources.ApplyResources(Me.lblDll, StringPool.GetString(28615))
        Me.lblDll.Name = StringPool.GetString(28615)
        '
        'frmPrincipal
        '
        resources.ApplyResources(Me, StringPool.GetString(28628))
        Me.AutoScaleMode = CType(EmbeddedResourceReader.ReadInt32(6676), System.Windows.Forms.AutoScaleMode)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = StringPool.GetString(28639)
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame4.ResumeLayout(EmbeddedResourceReader.ReadInt32(6680) <> 0)
        Me.fr_cabecera.ResumeLayout(EmbeddedResourceReader.ReadInt32(6684) <> 0)
        Me.fr_cabecera.PerformLayout()
        Me.frHijo.ResumeLayout(EmbeddedResourceReader.ReadInt32(6688) <> 0)
        Me.frHijo.PerformLayout()
        Me.frConsInterno.ResumeLayout(EmbeddedResourceReader.ReadInt32(6692) <> 0)
        Me.frEntradas.ResumeLayout(EmbeddedResourceReader.ReadInt32(6696) <> 0)
        Me.fr_menu.ResumeLayout(EmbeddedResourceReader.ReadInt32(6700) <> 0)
        Me.Panel2.ResumeLayout(EmbeddedResourceReader.ReadInt32(6704) <> 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(EmbeddedResourceReader.ReadInt32(6708) <> 0)

    End Sub

    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_menu As System.Windows.Forms.Panel
    Friend WithEvents cmdListados As System.Windows.Forms.Button
    Friend WithEvents cmdCInterno As System.Windows.Forms.Button
    Friend WithEvents cmdDevolucion As System.Windows.Forms.Button
    Friend WithEvents cmdMovimientos As System.Windows.Forms.Button
    Friend WithEvents cmdInventario As System.Windows.Forms.Button
    Friend WithEvents cmdRegularizacion As System.Windows.Forms.Button
    Friend WithEvents cmdEntrada As System.Windows.Forms.Button
    Friend WithEvents cmdPedidos As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Telefonos As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH3 As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents frConsInterno As System.Windows.Forms.Panel
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frEntradas As System.Windows.Forms.Panel
    Friend WithEvents cmdEntradaSinPedido As System.Windows.Forms.Button
    Friend WithEvents cmdPedidoPrevio As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents cmdAsistenteIA As Windows.Forms.Button

    Friend WithEvents lblDll As Label
End Class
