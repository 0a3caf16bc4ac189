Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAviso
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fr_SeparacionCabecera As Panel
    Friend WithEvents frAvisoRenovacion As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents cmdSalir As Button
    Friend WithEvents cmdComprar As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents lblInfoCad As Label
    Friend WithEvents lblRenovacion As Label
    Friend WithEvents tmrAbrir As Timer
    Friend WithEvents Panel3 As Panel
    Friend WithEvents lblTipoPrograma As Label
    Friend WithEvents lblMantenimientoCaducado As Label
    Friend WithEvents frAvisoCaducidadMantenimiento As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents lblActualizacionIndebida As Label
    Friend WithEvents tmrCerrar As Timer
    Friend WithEvents tmrEspera As Timer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAviso))
        Me.fr_SeparacionCabecera = New System.Windows.Forms.Panel()
        Me.frAvisoCaducidadMantenimiento = New System.Windows.Forms.Panel()
        Me.lblMantenimientoCaducado = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblActualizacionIndebida = New System.Windows.Forms.Label()
        Me.lblTipoPrograma = New System.Windows.Forms.Label()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdComprar = New System.Windows.Forms.Button()
        Me.frAvisoRenovacion = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblInfoCad = New System.Windows.Forms.Label()
        Me.lblRenovacion = New System.Windows.Forms.Label()
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.fr_SeparacionCabecera.SuspendLayout()
        Me.frAvisoCaducidadMantenimiento.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.frAvisoRenovacion.SuspendLayout()
        Me.SuspendLayout()
        '
        'fr_SeparacionCabecera
        '
        Me.fr_SeparacionCabecera.Controls.Add(Me.frAvisoCaducidadMantenimiento)
        Me.fr_SeparacionCabecera.Controls.Add(Me.Panel2)
        Me.fr_SeparacionCabecera.Controls.Add(Me.Panel3)
        Me.fr_SeparacionCabecera.Controls.Add(Me.cmdSalir)
        Me.fr_SeparacionCabecera.Controls.Add(Me.cmdComprar)
        Me.fr_SeparacionCabecera.Controls.Add(Me.frAvisoRenovacion)
        Me.fr_SeparacionCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_SeparacionCabecera.Location = New System.Drawing.Point(4, 5)
        Me.fr_SeparacionCabecera.Name = "fr_SeparacionCabecera"
        Me.fr_SeparacionCabecera.Size = New System.Drawing.Size(610, 70)
        Me.fr_SeparacionCabecera.TabIndex = 78
        '
        'frAvisoCaducidadMantenimiento
        '
        Me.frAvisoCaducidadMantenimiento.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.lblMantenimientoCaducado)
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.Label2)
        Me.frAvisoCaducidadMantenimiento.Controls.Add(Me.Label4)
        Me.frAvisoCaducidadMantenimiento.Location = New System.Drawing.Point(390, 16)
        Me.frAvisoCaducidadMantenimiento.Name = "frAvisoCaducidadMantenimiento"
        Me.frAvisoCaducidadMantenimiento.Size = New System.Drawing.Size(120, 37)
        Me.frAvisoCaducidadMantenimiento.TabIndex = 298
        Me.frAvisoCaducidadMantenimiento.Visible = False
        '
        'lblMantenimientoCaducado
        '
        Me.lblMantenimientoCaducado.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMantenimientoCaducado.Location = New System.Drawing.Point(39, 2)
        Me.lblMantenimientoCaducado.Name = "lblMantenimientoCaducado"
        Me.lblMantenimientoCaducado.Size = New System.Drawing.Size(77, 16)
        Me.lblMantenimientoCaducado.TabIndex = 325
        Me.lblMantenimientoCaducado.Text = "01/10/2019"
        Me.lblMantenimientoCaducado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(-37, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(157, 16)
        Me.Label2.TabIndex = 323
        Me.Label2.Text = "R.I.P. y Consulting 5 días  "
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 16)
        Me.Label4.TabIndex = 324
        Me.Label4.Text = "Fecha caducidad"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Location = New System.Drawing.Point(207, 13)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(180, 40)
        Me.Panel2.TabIndex = 300
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(20, -4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 52)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 94
        Me.PictureBox1.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lblActualizacionIndebida)
        Me.Panel3.Controls.Add(Me.lblTipoPrograma)
        Me.Panel3.Location = New System.Drawing.Point(3, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(202, 60)
        Me.Panel3.TabIndex = 299
        '
        'lblActualizacionIndebida
        '
        Me.lblActualizacionIndebida.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblActualizacionIndebida.Location = New System.Drawing.Point(39, 4)
        Me.lblActualizacionIndebida.Name = "lblActualizacionIndebida"
        Me.lblActualizacionIndebida.Size = New System.Drawing.Size(120, 48)
        Me.lblActualizacionIndebida.TabIndex = 295
        Me.lblActualizacionIndebida.Text = "Actualización indebida" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Utilice el mismo nº serie" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Contac" &
    "te con su distribuidor"
        Me.lblActualizacionIndebida.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblActualizacionIndebida.Visible = False
        '
        'lblTipoPrograma
        '
        Me.lblTipoPrograma.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoPrograma.Location = New System.Drawing.Point(4, 17)
        Me.lblTipoPrograma.Name = "lblTipoPrograma"
        Me.lblTipoPrograma.Size = New System.Drawing.Size(192, 23)
        Me.lblTipoPrograma.TabIndex = 294
        Me.lblTipoPrograma.Text = "ERP"
        Me.lblTipoPrograma.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(521, 14)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(81, 43)
        Me.cmdSalir.TabIndex = 171
        Me.cmdSalir.Text = "Cerrar"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdComprar
        '
        Me.cmdComprar.BackColor = System.Drawing.Color.White
        Me.cmdComprar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdComprar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.cmdComprar.Image = CType(resources.GetObject("cmdComprar.Image"), System.Drawing.Image)
        Me.cmdComprar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdComprar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprar.Location = New System.Drawing.Point(394, 14)
        Me.cmdComprar.Name = "cmdComprar"
        Me.cmdComprar.Size = New System.Drawing.Size(110, 43)
        Me.cmdComprar.TabIndex = 170
        Me.cmdComprar.Text = "Comprar"
        Me.cmdComprar.UseVisualStyleBackColor = False
        '
        'frAvisoRenovacion
        '
        Me.frAvisoRenovacion.Controls.Add(Me.Label3)
        Me.frAvisoRenovacion.Controls.Add(Me.lblInfoCad)
        Me.frAvisoRenovacion.Controls.Add(Me.lblRenovacion)
        Me.frAvisoRenovacion.Location = New System.Drawing.Point(33, 13)
        Me.frAvisoRenovacion.Name = "frAvisoRenovacion"
        Me.frAvisoRenovacion.Size = New System.Drawing.Size(461, 51)
        Me.frAvisoRenovacion.TabIndex = 169
        Me.frAvisoRenovacion.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(11, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(437, 16)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "R.I.P. y Consulting 5 días  "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblInfoCad
        '
        Me.lblInfoCad.Location = New System.Drawing.Point(11, 19)
        Me.lblInfoCad.Name = "lblInfoCad"
        Me.lblInfoCad.Size = New System.Drawing.Size(437, 16)
        Me.lblInfoCad.TabIndex = 103
        Me.lblInfoCad.Text = "Su contrato de renovación finaliza el 01/10/2004. "
        Me.lblInfoCad.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRenovacion
        '
        Me.lblRenovacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRenovacion.Location = New System.Drawing.Point(11, 4)
        Me.lblRenovacion.Name = "lblRenovacion"
        Me.lblRenovacion.Size = New System.Drawing.Size(437, 14)
        Me.lblRenovacion.TabIndex = 102
        Me.lblRenovacion.Text = "Su contrato de renovación expirará el 01/10/2004."
        Me.lblRenovacion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 5
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 5
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 3000
        '
        'frmAviso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 80)
        Me.Controls.Add(Me.fr_SeparacionCabecera)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAviso"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmAviso"
        Me.TopMost = True
        Me.fr_SeparacionCabecera.ResumeLayout(False)
        Me.frAvisoCaducidadMantenimiento.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.frAvisoRenovacion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
