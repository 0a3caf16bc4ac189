Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmpleados
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmpleados))
        Me.fr_Empleados = New System.Windows.Forms.Panel()
        Me.txtnomEmp = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.cmdAbrirEmpleados = New System.Windows.Forms.Button()
        Me.lblEmpSeleccionados = New System.Windows.Forms.Label()
        Me.cmdContinuar = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.fr_Empleados.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fr_Empleados
        '
        Me.fr_Empleados.Controls.Add(Me.Panel1)
        Me.fr_Empleados.Controls.Add(Me.Panel3)
        Me.fr_Empleados.Controls.Add(Me.lblEmpSeleccionados)
        Me.fr_Empleados.Controls.Add(Me.cmdContinuar)
        Me.fr_Empleados.Controls.Add(Me.cmdSalir)
        Me.fr_Empleados.Controls.Add(Me.Label10)
        Me.fr_Empleados.Controls.Add(Me.panelEmpleados)
        Me.fr_Empleados.Controls.Add(Me.Label3)
        Me.fr_Empleados.Dock = CType(EmbeddedData.ReadInt32(22292), System.Windows.Forms.DockStyle)
        Me.fr_Empleados.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22296), EmbeddedData.ReadInt32(22300))
        Me.fr_Empleados.Name = "fr_Empleados"
        Me.fr_Empleados.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22304), EmbeddedData.ReadInt32(22308))
        Me.fr_Empleados.TabIndex = EmbeddedData.ReadInt32(22312)
        '
        'txtnomEmp
        '
        Me.txtnomEmp.BorderStyle = CType(EmbeddedData.ReadInt32(22316), System.Windows.Forms.BorderStyle)
        Me.txtnomEmp.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22320))
        Me.txtnomEmp.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22324), EmbeddedData.ReadInt32(22328))
        Me.txtnomEmp.MaxLength = EmbeddedData.ReadInt32(22332)
        Me.txtnomEmp.Name = "txtnomEmp"
        Me.txtnomEmp.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22336), EmbeddedData.ReadInt32(22340))
        Me.txtnomEmp.TabIndex = EmbeddedData.ReadInt32(22344)
        Me.txtnomEmp.Tag = StringTable.GetString(10259)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdAbrirEmpleados)
        Me.Panel3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22348), EmbeddedData.ReadInt32(22352))
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22356), EmbeddedData.ReadInt32(22360))
        Me.Panel3.TabIndex = EmbeddedData.ReadInt32(22364)
        Me.Panel3.Visible = (EmbeddedData.ReadInt32(22368) <> 0)
        '
        'cmdAbrirEmpleados
        '
        Me.cmdAbrirEmpleados.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(22372), EmbeddedData.ReadInt32(22376), EmbeddedData.ReadInt32(22380))
        Me.cmdAbrirEmpleados.FlatStyle = CType(EmbeddedData.ReadInt32(22384), System.Windows.Forms.FlatStyle)
        Me.cmdAbrirEmpleados.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22388), CType(EmbeddedData.ReadInt32(22392), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(22396), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(22400)))
        Me.cmdAbrirEmpleados.Image = CType(resources.GetObject("cmdAbrirEmpleados.Image"), System.Drawing.Image)
        Me.cmdAbrirEmpleados.ImageAlign = CType(EmbeddedData.ReadInt32(22404), System.Drawing.ContentAlignment)
        Me.cmdAbrirEmpleados.ImeMode = CType(EmbeddedData.ReadInt32(22408), System.Windows.Forms.ImeMode)
        Me.cmdAbrirEmpleados.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22412), EmbeddedData.ReadInt32(22416))
        Me.cmdAbrirEmpleados.Name = "cmdAbrirEmpleados"
        Me.cmdAbrirEmpleados.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22420), EmbeddedData.ReadInt32(22424))
        Me.cmdAbrirEmpleados.TabIndex = EmbeddedData.ReadInt32(22428)
        Me.cmdAbrirEmpleados.Text = StringTable.GetString(31345)
        Me.cmdAbrirEmpleados.TextImageRelation = CType(EmbeddedData.ReadInt32(22432), System.Windows.Forms.TextImageRelation)
        Me.cmdAbrirEmpleados.UseVisualStyleBackColor = (EmbeddedData.ReadInt32(22436) <> 0)
        '
        'lblEmpSeleccionados
        '
        Me.lblEmpSeleccionados.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22440), CType(EmbeddedData.ReadInt32(22444), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(22448), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(22452)))
        Me.lblEmpSeleccionados.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22456), EmbeddedData.ReadInt32(22460))
        Me.lblEmpSeleccionados.Name = "lblEmpSeleccionados"
        Me.lblEmpSeleccionados.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22464), EmbeddedData.ReadInt32(22468))
        Me.lblEmpSeleccionados.TabIndex = EmbeddedData.ReadInt32(22472)
        Me.lblEmpSeleccionados.TextAlign = CType(EmbeddedData.ReadInt32(22476), System.Drawing.ContentAlignment)
        Me.lblEmpSeleccionados.Visible = (EmbeddedData.ReadInt32(22480) <> 0)
        '
        'cmdContinuar
        '
        Me.cmdContinuar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(22484), EmbeddedData.ReadInt32(22488), EmbeddedData.ReadInt32(22492))
        Me.cmdContinuar.FlatStyle = CType(EmbeddedData.ReadInt32(22496), System.Windows.Forms.FlatStyle)
        Me.cmdContinuar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22500), CType(EmbeddedData.ReadInt32(22504), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(22508), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(22512)))
        Me.cmdContinuar.Image = CType(resources.GetObject("cmdContinuar.Image"), System.Drawing.Image)
        Me.cmdContinuar.ImageAlign = CType(EmbeddedData.ReadInt32(22516), System.Drawing.ContentAlignment)
        Me.cmdContinuar.ImeMode = CType(EmbeddedData.ReadInt32(22520), System.Windows.Forms.ImeMode)
        Me.cmdContinuar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22524), EmbeddedData.ReadInt32(22528))
        Me.cmdContinuar.Name = "cmdContinuar"
        Me.cmdContinuar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22532), EmbeddedData.ReadInt32(22536))
        Me.cmdContinuar.TabIndex = EmbeddedData.ReadInt32(22540)
        Me.cmdContinuar.Text = StringTable.GetString(31612)
        Me.cmdContinuar.UseVisualStyleBackColor = (EmbeddedData.ReadInt32(22544) <> 0)
        Me.cmdContinuar.Visible = (EmbeddedData.ReadInt32(22548) <> 0)
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(22552), EmbeddedData.ReadInt32(22556), EmbeddedData.ReadInt32(22560))
        Me.cmdSalir.FlatStyle = CType(EmbeddedData.ReadInt32(22564), System.Windows.Forms.FlatStyle)
        Me.cmdSalir.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22568), CType(EmbeddedData.ReadInt32(22572), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(22576), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(22580)))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImeMode = CType(EmbeddedData.ReadInt32(22584), System.Windows.Forms.ImeMode)
        Me.cmdSalir.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22588), EmbeddedData.ReadInt32(22592))
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22596), EmbeddedData.ReadInt32(22600))
        Me.cmdSalir.TabIndex = EmbeddedData.ReadInt32(22604)
        Me.cmdSalir.Text = StringTable.GetString(7952)
        Me.cmdSalir.TextAlign = CType(EmbeddedData.ReadInt32(22608), System.Drawing.ContentAlignment)
        Me.cmdSalir.TextImageRelation = CType(EmbeddedData.ReadInt32(22612), System.Windows.Forms.TextImageRelation)
        Me.cmdSalir.UseVisualStyleBackColor = (EmbeddedData.ReadInt32(22616) <> 0)
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22620), CType(EmbeddedData.ReadInt32(22624), System.Drawing.FontStyle))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.ImeMode = CType(EmbeddedData.ReadInt32(22628), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22632), EmbeddedData.ReadInt32(22636))
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = CType(EmbeddedData.ReadInt32(22640), System.Windows.Forms.RightToLeft)
        Me.Label10.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22644), EmbeddedData.ReadInt32(22648))
        Me.Label10.TabIndex = EmbeddedData.ReadInt32(22652)
        Me.Label10.Text = StringTable.GetString(31703)
        Me.Label10.TextAlign = CType(EmbeddedData.ReadInt32(22656), System.Drawing.ContentAlignment)
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorActivado = (EmbeddedData.ReadInt32(22660) <> 0)
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorVisible = (EmbeddedData.ReadInt32(22664) <> 0)
        Me.panelEmpleados.FlechaDerVisible = (EmbeddedData.ReadInt32(22668) <> 0)
        Me.panelEmpleados.FlechaIzqVisible = (EmbeddedData.ReadInt32(22672) <> 0)
        Me.panelEmpleados.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22676), EmbeddedData.ReadInt32(22680))
        Me.panelEmpleados.MovimientoActivado = (EmbeddedData.ReadInt32(22684) <> 0)
        Me.panelEmpleados.MovimientoVisible = (EmbeddedData.ReadInt32(22688) <> 0)
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = EmbeddedData.ReadInt32(22692)
        Me.panelEmpleados.NumFilasPanelInterno = EmbeddedData.ReadInt32(22696)
        Me.panelEmpleados.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22700), EmbeddedData.ReadInt32(22704))
        Me.panelEmpleados.TabIndex = EmbeddedData.ReadInt32(22708)
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22712), CType(EmbeddedData.ReadInt32(22716), System.Drawing.FontStyle))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(EmbeddedData.ReadInt32(22720), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22724), EmbeddedData.ReadInt32(22728))
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = CType(EmbeddedData.ReadInt32(22732), System.Windows.Forms.RightToLeft)
        Me.Label3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22736), EmbeddedData.ReadInt32(22740))
        Me.Label3.TabIndex = EmbeddedData.ReadInt32(22744)
        Me.Label3.Text = StringTable.GetString(31777)
        Me.Label3.TextAlign = CType(EmbeddedData.ReadInt32(22748), System.Drawing.ContentAlignment)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtnomEmp)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22752), EmbeddedData.ReadInt32(22756))
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22760), EmbeddedData.ReadInt32(22764))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(22768)
        Me.Panel1.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = (EmbeddedData.ReadInt32(22772) <> 0)
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(22776), CType(EmbeddedData.ReadInt32(22780), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(22784), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(22788)))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(EmbeddedData.ReadInt32(22792), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22796), EmbeddedData.ReadInt32(22800))
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22804), EmbeddedData.ReadInt32(22808))
        Me.Label2.TabIndex = EmbeddedData.ReadInt32(22812)
        Me.Label2.Text = StringTable.GetString(31786)
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(22816), EmbeddedData.ReadInt32(22820))
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(22824), EmbeddedData.ReadInt32(22828))
        Me.PictureBox1.TabIndex = EmbeddedData.ReadInt32(22832)
        Me.PictureBox1.TabStop = (EmbeddedData.ReadInt32(22836) <> 0)
        '
        'frmEmpleados
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(22840), EmbeddedData.ReadSingle(22844))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(22848), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(22852), EmbeddedData.ReadInt32(22856))
        Me.Controls.Add(Me.fr_Empleados)
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(22860), System.Windows.Forms.FormBorderStyle)
        Me.Name = "frmEmpleados"
        Me.ShowInTaskbar = (EmbeddedData.ReadInt32(22864) <> 0)
        Me.StartPosition = CType(EmbeddedData.ReadInt32(22868), System.Windows.Forms.FormStartPosition)
        Me.Text = "frmEmpleados"
        Me.fr_Empleados.ResumeLayout(EmbeddedData.ReadInt32(22872) <> 0)
        Me.Panel3.ResumeLayout(EmbeddedData.ReadInt32(22876) <> 0)
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(22880) <> 0)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(EmbeddedData.ReadInt32(22884) <> 0)

    End Sub

    Friend WithEvents fr_Empleados As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdContinuar As System.Windows.Forms.Button
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents lblEmpSeleccionados As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdAbrirEmpleados As System.Windows.Forms.Button
    Friend WithEvents txtnomEmp As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
