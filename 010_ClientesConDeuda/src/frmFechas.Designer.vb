<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFechas
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFechas))
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.chkTotalizado = New System.Windows.Forms.CheckBox()
        Me.lblHasta = New System.Windows.Forms.Label()
        Me.lblDesde = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mcHasta = New System.Windows.Forms.MonthCalendar()
        Me.mcDesde = New System.Windows.Forms.MonthCalendar()
        Me.ch_Completo = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optAmbos = New System.Windows.Forms.RadioButton()
        Me.optServicios = New System.Windows.Forms.RadioButton()
        Me.optProductos = New System.Windows.Forms.RadioButton()
        Me.panelTerminales = New PanelTactil.PanelTactil()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.frSelTerminal = New System.Windows.Forms.Panel()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.frTipoVenta = New System.Windows.Forms.Panel()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.frCabecera = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.frSelTerminal.SuspendLayout()
        Me.frHijo.SuspendLayout()
        Me.frTipoVenta.SuspendLayout()
        Me.fr_botones.SuspendLayout()
        Me.frCabecera.SuspendLayout()
        Me.SuspendLayout()
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fr_SeparacionH1.Location = New System.Drawing.Point(0, 0)
        Me.fr_SeparacionH1.Name = "fr_SeparacionH1"
        Me.fr_SeparacionH1.Size = New System.Drawing.Size(568, 2)
        Me.fr_SeparacionH1.TabIndex = 0
        Me.chkTotalizado.AutoSize = True
        Me.chkTotalizado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkTotalizado.Font = New System.Drawing.Font("Calibri", 11.25!)
        Me.chkTotalizado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkTotalizado.Location = New System.Drawing.Point(10, 240)
        Me.chkTotalizado.Name = "chkTotalizado"
        Me.chkTotalizado.Size = New System.Drawing.Size(120, 22)
        Me.chkTotalizado.TabIndex = 7
        Me.chkTotalizado.Text = ""
        Me.chkTotalizado.UseVisualStyleBackColor = True
        Me.chkTotalizado.Visible = False
        Me.lblHasta.AutoSize = True
        Me.lblHasta.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHasta.Location = New System.Drawing.Point(381, 35)
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Size = New System.Drawing.Size(80, 18)
        Me.lblHasta.TabIndex = 4
        Me.lblHasta.Text = ""
        Me.lblHasta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDesde.AutoSize = True
        Me.lblDesde.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesde.Location = New System.Drawing.Point(106, 35)
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Size = New System.Drawing.Size(80, 18)
        Me.lblDesde.TabIndex = 2
        Me.lblDesde.Text = ""
        Me.lblDesde.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(285, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mcHasta.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcHasta.Location = New System.Drawing.Point(285, 62)
        Me.mcHasta.Name = "mcHasta"
        Me.mcHasta.TabIndex = 6
        Me.mcDesde.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcDesde.Location = New System.Drawing.Point(10, 62)
        Me.mcDesde.Name = "mcDesde"
        Me.mcDesde.TabIndex = 5
        Me.ch_Completo.AutoSize = True
        Me.ch_Completo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ch_Completo.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ch_Completo.Location = New System.Drawing.Point(10, 290)
        Me.ch_Completo.Name = "ch_Completo"
        Me.ch_Completo.Size = New System.Drawing.Size(150, 22)
        Me.ch_Completo.TabIndex = 2
        Me.ch_Completo.UseVisualStyleBackColor = True
        Me.ch_Completo.Visible = False
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkTotalizado)
        Me.Panel1.Controls.Add(Me.lblHasta)
        Me.Panel1.Controls.Add(Me.lblDesde)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.mcHasta)
        Me.Panel1.Controls.Add(Me.mcDesde)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(10, 10)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(548, 270)
        Me.Panel1.TabIndex = 1
        Me.Label1.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(540, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optAmbos.AutoSize = True
        Me.optAmbos.Checked = True
        Me.optAmbos.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAmbos.Location = New System.Drawing.Point(10, 5)
        Me.optAmbos.Name = "optAmbos"
        Me.optAmbos.Size = New System.Drawing.Size(70, 22)
        Me.optAmbos.TabIndex = 0
        Me.optAmbos.TabStop = True
        Me.optAmbos.Text = ""
        Me.optAmbos.UseVisualStyleBackColor = True
        Me.optServicios.AutoSize = True
        Me.optServicios.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optServicios.Location = New System.Drawing.Point(100, 5)
        Me.optServicios.Name = "optServicios"
        Me.optServicios.Size = New System.Drawing.Size(90, 22)
        Me.optServicios.TabIndex = 1
        Me.optServicios.Text = ""
        Me.optServicios.UseVisualStyleBackColor = True
        Me.optProductos.AutoSize = True
        Me.optProductos.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optProductos.Location = New System.Drawing.Point(210, 5)
        Me.optProductos.Name = "optProductos"
        Me.optProductos.Size = New System.Drawing.Size(90, 22)
        Me.optProductos.TabIndex = 2
        Me.optProductos.Text = ""
        Me.optProductos.UseVisualStyleBackColor = True
        Me.panelTerminales.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.panelTerminales.ColorActivado = False
        Me.panelTerminales.ColorFondoPanel = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.panelTerminales.ColorVisible = False
        Me.panelTerminales.FlechaDerVisible = True
        Me.panelTerminales.FlechaIzqVisible = True
        Me.panelTerminales.Location = New System.Drawing.Point(3, 31)
        Me.panelTerminales.MovimientoActivado = True
        Me.panelTerminales.MovimientoVisible = True
        Me.panelTerminales.Name = "panelTerminales"
        Me.panelTerminales.NumColumnasPanelInterno = 4
        Me.panelTerminales.NumFilasPanelInterno = 3
        Me.panelTerminales.Size = New System.Drawing.Size(540, 234)
        Me.panelTerminales.TabIndex = 0
        Me.Label4.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(540, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.frSelTerminal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.frSelTerminal.Controls.Add(Me.panelTerminales)
        Me.frSelTerminal.Controls.Add(Me.Label4)
        Me.frSelTerminal.Location = New System.Drawing.Point(10, 10)
        Me.frSelTerminal.Name = "frSelTerminal"
        Me.frSelTerminal.Size = New System.Drawing.Size(548, 270)
        Me.frSelTerminal.TabIndex = 4
        Me.frSelTerminal.Visible = False
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ImagenTitulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ImagenTitulo.Image = CType(resources.GetObject("ImagenTitulo.Image"), System.Drawing.Image)
        Me.ImagenTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ImagenTitulo.Location = New System.Drawing.Point(6, 6)
        Me.ImagenTitulo.Name = "ImagenTitulo"
        Me.ImagenTitulo.Size = New System.Drawing.Size(40, 40)
        Me.ImagenTitulo.TabIndex = 1
        Me.ImagenTitulo.UseVisualStyleBackColor = False
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(52, 14)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(150, 23)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.Text = ""
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.frHijo.Controls.Add(Me.frSelTerminal)
        Me.frHijo.Controls.Add(Me.frTipoVenta)
        Me.frHijo.Controls.Add(Me.ch_Completo)
        Me.frHijo.Controls.Add(Me.Panel1)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        Me.frHijo.Location = New System.Drawing.Point(6, 52)
        Me.frHijo.Name = "frHijo"
        Me.frHijo.Size = New System.Drawing.Size(568, 360)
        Me.frHijo.TabIndex = 3
        Me.frTipoVenta.Controls.Add(Me.optAmbos)
        Me.frTipoVenta.Controls.Add(Me.optServicios)
        Me.frTipoVenta.Controls.Add(Me.optProductos)
        Me.frTipoVenta.Location = New System.Drawing.Point(10, 318)
        Me.frTipoVenta.Name = "frTipoVenta"
        Me.frTipoVenta.Size = New System.Drawing.Size(548, 32)
        Me.frTipoVenta.TabIndex = 3
        Me.frTipoVenta.Visible = False
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.Image = CType(resources.GetObject("cmdAceptar.Image"), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(320, 6)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(120, 44)
        Me.cmdAceptar.TabIndex = 0
        Me.cmdAceptar.Text = ""
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptar.UseVisualStyleBackColor = False
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(445, 6)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(120, 44)
        Me.cmdSalir.TabIndex = 1
        Me.cmdSalir.Text = ""
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.UseVisualStyleBackColor = False
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.fr_botones.Controls.Add(Me.cmdAceptar)
        Me.fr_botones.Controls.Add(Me.cmdSalir)
        Me.fr_botones.Location = New System.Drawing.Point(6, 418)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(568, 56)
        Me.fr_botones.TabIndex = 4
        Me.frCabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.frCabecera.Controls.Add(Me.fr_botones)
        Me.frCabecera.Controls.Add(Me.ImagenTitulo)
        Me.frCabecera.Controls.Add(Me.lblTitulo)
        Me.frCabecera.Controls.Add(Me.frHijo)
        Me.frCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frCabecera.Location = New System.Drawing.Point(0, 0)
        Me.frCabecera.Name = "frCabecera"
        Me.frCabecera.Size = New System.Drawing.Size(580, 480)
        Me.frCabecera.TabIndex = 0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 480)
        Me.Controls.Add(Me.frCabecera)
        Me.Name = "frmFechas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmFechas"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frSelTerminal.ResumeLayout(False)
        Me.frHijo.ResumeLayout(False)
        Me.frHijo.PerformLayout()
        Me.frTipoVenta.ResumeLayout(False)
        Me.frTipoVenta.PerformLayout()
        Me.fr_botones.ResumeLayout(False)
        Me.frCabecera.ResumeLayout(False)
        Me.frCabecera.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents chkTotalizado As System.Windows.Forms.CheckBox
    Friend WithEvents lblHasta As System.Windows.Forms.Label
    Friend WithEvents lblDesde As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mcHasta As System.Windows.Forms.MonthCalendar
    Friend WithEvents mcDesde As System.Windows.Forms.MonthCalendar
    Friend WithEvents ch_Completo As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optAmbos As System.Windows.Forms.RadioButton
    Friend WithEvents optServicios As System.Windows.Forms.RadioButton
    Friend WithEvents optProductos As System.Windows.Forms.RadioButton
    Friend WithEvents panelTerminales As PanelTactil.PanelTactil
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents frSelTerminal As System.Windows.Forms.Panel
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents frTipoVenta As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents frCabecera As System.Windows.Forms.Panel
    Friend WithEvents objPanel_Terminal As PanelTactil.ObjetoPanel
End Class
