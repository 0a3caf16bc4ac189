Namespace RenbeDex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPromocion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPromocion))
        Me.PromoPanel = New System.Windows.Forms.Panel()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdComprarPromo = New System.Windows.Forms.Button()
        Me.lblHoras = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDescuento = New System.Windows.Forms.Label()
        Me.tmr_Promo_1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAbrir = New System.Windows.Forms.Timer(Me.components)
        Me.tmrCerrar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrEspera = New System.Windows.Forms.Timer(Me.components)
        Me.PromoPanel.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PromoPanel
        '
        Me.PromoPanel.Controls.Add(Me.cmdSalir)
        Me.PromoPanel.Controls.Add(Me.PictureBox5)
        Me.PromoPanel.Controls.Add(Me.Label3)
        Me.PromoPanel.Controls.Add(Me.cmdComprarPromo)
        Me.PromoPanel.Controls.Add(Me.lblHoras)
        Me.PromoPanel.Controls.Add(Me.Label11)
        Me.PromoPanel.Controls.Add(Me.Label13)
        Me.PromoPanel.Controls.Add(Me.Label14)
        Me.PromoPanel.Controls.Add(Me.lblDescuento)
        Me.PromoPanel.Location = New System.Drawing.Point(1, 1)
        Me.PromoPanel.Name = "PromoPanel"
        Me.PromoPanel.Size = New System.Drawing.Size(500, 210)
        Me.PromoPanel.TabIndex = 72
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(6, 174)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(481, 33)
        Me.cmdSalir.TabIndex = 36
        Me.cmdSalir.Text = "Cerrar"
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox5.Location = New System.Drawing.Point(132, 120)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 35
        Me.PictureBox5.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(154, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 15)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Urge!"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdComprarPromo
        '
        Me.cmdComprarPromo.BackColor = System.Drawing.Color.LimeGreen
        Me.cmdComprarPromo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdComprarPromo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdComprarPromo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdComprarPromo.Location = New System.Drawing.Point(6, 148)
        Me.cmdComprarPromo.Name = "cmdComprarPromo"
        Me.cmdComprarPromo.Size = New System.Drawing.Size(483, 23)
        Me.cmdComprarPromo.TabIndex = 32
        Me.cmdComprarPromo.Tag = "fenvabex"
        Me.cmdComprarPromo.Text = "Ver condiciones y comprar ahora"
        Me.cmdComprarPromo.UseVisualStyleBackColor = False
        '
        'lblHoras
        '
        Me.lblHoras.Font = New System.Drawing.Font("Century Gothic", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHoras.ForeColor = System.Drawing.Color.White
        Me.lblHoras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHoras.Location = New System.Drawing.Point(216, 110)
        Me.lblHoras.Name = "lblHoras"
        Me.lblHoras.Size = New System.Drawing.Size(169, 33)
        Me.lblHoras.TabIndex = 10
        Me.lblHoras.Text = "00 : 00 : 00"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Century Gothic", 9.75!)
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(2, 90)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(498, 15)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Termina en:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Century Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 70)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(477, 19)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "DESCUENTO EN FRANJA 5 HORAS"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Century Gothic", 12.0!)
        Me.Label14.ForeColor = System.Drawing.Color.White
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(3, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(494, 21)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "PROMOCION ESPECIAL"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblDescuento
        '
        Me.lblDescuento.Font = New System.Drawing.Font("Century Gothic", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescuento.ForeColor = System.Drawing.Color.White
        Me.lblDescuento.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDescuento.Location = New System.Drawing.Point(3, 27)
        Me.lblDescuento.Name = "lblDescuento"
        Me.lblDescuento.Size = New System.Drawing.Size(494, 41)
        Me.lblDescuento.TabIndex = 7
        Me.lblDescuento.Text = "5 %"
        Me.lblDescuento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmr_Promo_1
        '
        Me.tmr_Promo_1.Interval = 1000
        '
        'tmrAbrir
        '
        Me.tmrAbrir.Enabled = True
        Me.tmrAbrir.Interval = 10
        '
        'tmrCerrar
        '
        Me.tmrCerrar.Interval = 10
        '
        'tmrEspera
        '
        Me.tmrEspera.Enabled = True
        Me.tmrEspera.Interval = 20000
        '
        'frmPromocion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 212)
        Me.Controls.Add(Me.PromoPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPromocion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Promociones"
        Me.PromoPanel.ResumeLayout(False)
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PromoPanel As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdComprarPromo As System.Windows.Forms.Button
    Friend WithEvents lblHoras As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblDescuento As System.Windows.Forms.Label
    Friend WithEvents tmr_Promo_1 As System.Windows.Forms.Timer
    Friend WithEvents tmrAbrir As System.Windows.Forms.Timer
    Friend WithEvents tmrCerrar As System.Windows.Forms.Timer
    Friend WithEvents tmrEspera As System.Windows.Forms.Timer
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
End Class
End Namespace
