Imports ResourceData

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComprobacionesCaja
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents lblProducto As System.Windows.Forms.Label
    Friend WithEvents cmdProducto As System.Windows.Forms.Button
    Friend WithEvents lblServicio As System.Windows.Forms.Label
    Friend WithEvents cmdServicio As System.Windows.Forms.Button
    Friend WithEvents lblProveedor As System.Windows.Forms.Label
    Friend WithEvents cmdProveedor As System.Windows.Forms.Button
    Friend WithEvents lblSeccion As System.Windows.Forms.Label
    Friend WithEvents cmdSeccion As System.Windows.Forms.Button
    Friend WithEvents lblEmpleado As System.Windows.Forms.Label
    Friend WithEvents cmdEmpleado As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComprobacionesCaja))
        Me.frHijo = New System.Windows.Forms.Panel()
        Me.lblProducto = New System.Windows.Forms.Label()
        Me.cmdProducto = New System.Windows.Forms.Button()
        Me.lblServicio = New System.Windows.Forms.Label()
        Me.cmdServicio = New System.Windows.Forms.Button()
        Me.lblProveedor = New System.Windows.Forms.Label()
        Me.cmdProveedor = New System.Windows.Forms.Button()
        Me.lblSeccion = New System.Windows.Forms.Label()
        Me.cmdSeccion = New System.Windows.Forms.Button()
        Me.lblEmpleado = New System.Windows.Forms.Label()
        Me.cmdEmpleado = New System.Windows.Forms.Button()
        Me.fr_SeparacionH1 = New System.Windows.Forms.Panel()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.Bandera = New System.Windows.Forms.PictureBox()
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.ImagenTitulo = New System.Windows.Forms.Button()
        Me.fr_cabecera = New System.Windows.Forms.Panel()
        Me.frHijo.SuspendLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fr_botones.SuspendLayout()
        Me.fr_cabecera.SuspendLayout()
        Me.SuspendLayout()
        '
        'frHijo
        '
        Me.frHijo.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(132), DataReader.ReadInt32(136), DataReader.ReadInt32(140))
        Me.frHijo.Controls.Add(Me.lblProducto)
        Me.frHijo.Controls.Add(Me.cmdProducto)
        Me.frHijo.Controls.Add(Me.lblServicio)
        Me.frHijo.Controls.Add(Me.cmdServicio)
        Me.frHijo.Controls.Add(Me.lblProveedor)
        Me.frHijo.Controls.Add(Me.cmdProveedor)
        Me.frHijo.Controls.Add(Me.lblSeccion)
        Me.frHijo.Controls.Add(Me.cmdSeccion)
        Me.frHijo.Controls.Add(Me.lblEmpleado)
        Me.frHijo.Controls.Add(Me.cmdEmpleado)
        Me.frHijo.Controls.Add(Me.fr_SeparacionH1)
        resources.ApplyResources(Me.frHijo, StringResources.ReadString(1024))
        Me.frHijo.Name = StringResources.ReadString(1024)
        '
        'lblProducto
        '
        resources.ApplyResources(Me.lblProducto, StringResources.ReadString(1037))
        Me.lblProducto.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblProducto.Name = StringResources.ReadString(1037)
        '
        'cmdProducto
        '
        Me.cmdProducto.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(144), DataReader.ReadInt32(148), DataReader.ReadInt32(152))
        resources.ApplyResources(Me.cmdProducto, StringResources.ReadString(1060))
        Me.cmdProducto.Name = StringResources.ReadString(1060)
        Me.cmdProducto.UseVisualStyleBackColor = DataReader.ReadInt32(156) <> 0
        '
        'lblServicio
        '
        resources.ApplyResources(Me.lblServicio, StringResources.ReadString(1083))
        Me.lblServicio.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblServicio.Name = StringResources.ReadString(1083)
        '
        'cmdServicio
        '
        Me.cmdServicio.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(160), DataReader.ReadInt32(164), DataReader.ReadInt32(168))
        resources.ApplyResources(Me.cmdServicio, StringResources.ReadString(1106))
        Me.cmdServicio.Name = StringResources.ReadString(1106)
        Me.cmdServicio.UseVisualStyleBackColor = DataReader.ReadInt32(172) <> 0
        '
        'lblProveedor
        '
        resources.ApplyResources(Me.lblProveedor, StringResources.ReadString(1129))
        Me.lblProveedor.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblProveedor.Name = StringResources.ReadString(1129)
        '
        'cmdProveedor
        '
        Me.cmdProveedor.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(176), DataReader.ReadInt32(180), DataReader.ReadInt32(184))
        resources.ApplyResources(Me.cmdProveedor, StringResources.ReadString(1154))
        Me.cmdProveedor.Name = StringResources.ReadString(1154)
        Me.cmdProveedor.UseVisualStyleBackColor = DataReader.ReadInt32(188) <> 0
        '
        'lblSeccion
        '
        resources.ApplyResources(Me.lblSeccion, StringResources.ReadString(1179))
        Me.lblSeccion.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSeccion.Name = StringResources.ReadString(1179)
        '
        'cmdSeccion
        '
        Me.cmdSeccion.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(192), DataReader.ReadInt32(196), DataReader.ReadInt32(200))
        resources.ApplyResources(Me.cmdSeccion, StringResources.ReadString(1200))
        Me.cmdSeccion.Name = StringResources.ReadString(1200)
        Me.cmdSeccion.UseVisualStyleBackColor = DataReader.ReadInt32(204) <> 0
        '
        'lblEmpleado
        '
        resources.ApplyResources(Me.lblEmpleado, StringResources.ReadString(1221))
        Me.lblEmpleado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmpleado.Name = StringResources.ReadString(1221)
        '
        'cmdEmpleado
        '
        Me.cmdEmpleado.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(208), DataReader.ReadInt32(212), DataReader.ReadInt32(216))
        resources.ApplyResources(Me.cmdEmpleado, StringResources.ReadString(1244))
        Me.cmdEmpleado.Name = StringResources.ReadString(1244)
        Me.cmdEmpleado.UseVisualStyleBackColor = DataReader.ReadInt32(220) <> 0
        '
        'fr_SeparacionH1
        '
        Me.fr_SeparacionH1.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.fr_SeparacionH1, StringResources.ReadString(1267))
        Me.fr_SeparacionH1.Name = StringResources.ReadString(1267)
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, StringResources.ReadString(1298))
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.Name = StringResources.ReadString(1298)
        '
        'Bandera
        '
        resources.ApplyResources(Me.Bandera, StringResources.ReadString(1317))
        Me.Bandera.Name = StringResources.ReadString(1317)
        Me.Bandera.TabStop = DataReader.ReadInt32(224) <> 0
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(228), DataReader.ReadInt32(232), DataReader.ReadInt32(236))
        Me.fr_botones.Controls.Add(Me.cmd_Salir)
        resources.ApplyResources(Me.fr_botones, StringResources.ReadString(1332))
        Me.fr_botones.Name = StringResources.ReadString(1332)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(DataReader.ReadInt32(240), DataReader.ReadInt32(244), DataReader.ReadInt32(248))
        resources.ApplyResources(Me.cmd_Salir, StringResources.ReadString(1353))
        Me.cmd_Salir.Name = StringResources.ReadString(1353)
        Me.cmd_Salir.UseVisualStyleBackColor = DataReader.ReadInt32(252) <> 0
        '
        'ImagenTitulo
        '
        Me.ImagenTitulo.BackColor = System.Drawing.Color.WhiteSmoke
        resources.ApplyResources(Me.ImagenTitulo, StringResources.ReadString(1372))
        Me.ImagenTitulo.Name = StringResources.ReadString(1372)
        Me.ImagenTitulo.UseVisualStyleBackColor = DataReader.ReadInt32(256) <> 0
        '
        'fr_cabecera
        '
        Me.fr_cabecera.BackColor = System.Drawing.SystemColors.ControlText
        Me.fr_cabecera.Controls.Add(Me.ImagenTitulo)
        Me.fr_cabecera.Controls.Add(Me.fr_botones)
        Me.fr_cabecera.Controls.Add(Me.Bandera)
        Me.fr_cabecera.Controls.Add(Me.lblTitulo)
        Me.fr_cabecera.Controls.Add(Me.frHijo)
        resources.ApplyResources(Me.fr_cabecera, StringResources.ReadString(1397))
        Me.fr_cabecera.Name = StringResources.ReadString(1397)
        '
        'frmComprobacionesCaja
        '
        resources.ApplyResources(Me, StringResources.ReadString(1420))
        Me.AutoScaleMode = CType(DataReader.ReadInt32(260), System.Windows.Forms.AutoScaleMode)
        Me.Controls.Add(Me.fr_cabecera)
        Me.Name = StringResources.ReadString(1431)
        Me.frHijo.ResumeLayout(DataReader.ReadInt32(264) <> 0)
        Me.frHijo.PerformLayout()
        CType(Me.Bandera, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fr_botones.ResumeLayout(DataReader.ReadInt32(268) <> 0)
        Me.fr_cabecera.ResumeLayout(DataReader.ReadInt32(272) <> 0)
        Me.fr_cabecera.PerformLayout()
        Me.ResumeLayout(DataReader.ReadInt32(276) <> 0)

    End Sub
End Class
