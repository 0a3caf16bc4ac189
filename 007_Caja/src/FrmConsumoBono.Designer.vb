Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmConsumoBono
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmConsumoBono))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDisponibles = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblUtilizadas = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSesiones = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAceptar = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblNomItem = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblnomCliente = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.cmdCancelar)
        Me.Panel1.Controls.Add(Me.cmdAceptar)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.lblNomItem)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.lblnomCliente)
        Me.Panel1.Dock = CType(EmbeddedData.ReadInt32(20968), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(20972), EmbeddedData.ReadInt32(20976))
        Me.Panel1.Name = StringTable.GetString(7620)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(20980), EmbeddedData.ReadInt32(20984))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(20988)
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(20992), EmbeddedData.ReadInt32(20996))
        Me.Panel3.Name = StringTable.GetString(15594)
        Me.Panel3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21000), EmbeddedData.ReadInt32(21004))
        Me.Panel3.TabIndex = EmbeddedData.ReadInt32(21008)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21012), CType(EmbeddedData.ReadInt32(21016), System.Drawing.FontStyle))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = CType(EmbeddedData.ReadInt32(21020), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21024), EmbeddedData.ReadInt32(21028))
        Me.Label2.Name = StringTable.GetString(3719)
        Me.Label2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21032), EmbeddedData.ReadInt32(21036))
        Me.Label2.TabIndex = EmbeddedData.ReadInt32(21040)
        Me.Label2.Text = StringTable.GetString(30201)
        Me.Label2.TextAlign = CType(EmbeddedData.ReadInt32(21044), System.Drawing.ContentAlignment)
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblDisponibles)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.lblUtilizadas)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.lblSesiones)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21048), EmbeddedData.ReadInt32(21052))
        Me.Panel2.Name = StringTable.GetString(7633)
        Me.Panel2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21056), EmbeddedData.ReadInt32(21060))
        Me.Panel2.TabIndex = EmbeddedData.ReadInt32(21064)
        '
        'lblDisponibles
        '
        Me.lblDisponibles.AutoSize = EmbeddedData.ReadInt32(21068) <> 0
        Me.lblDisponibles.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21072), CType(EmbeddedData.ReadInt32(21076), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21080), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21084)))
        Me.lblDisponibles.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblDisponibles.ImeMode = CType(EmbeddedData.ReadInt32(21088), System.Windows.Forms.ImeMode)
        Me.lblDisponibles.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21092), EmbeddedData.ReadInt32(21096))
        Me.lblDisponibles.MaximumSize = New System.Drawing.Size(EmbeddedData.ReadInt32(21100), EmbeddedData.ReadInt32(21104))
        Me.lblDisponibles.Name = StringTable.GetString(21296)
        Me.lblDisponibles.RightToLeft = CType(EmbeddedData.ReadInt32(21108), System.Windows.Forms.RightToLeft)
        Me.lblDisponibles.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21112), EmbeddedData.ReadInt32(21116))
        Me.lblDisponibles.TabIndex = EmbeddedData.ReadInt32(21120)
        Me.lblDisponibles.Text = StringTable.GetString(30234)
        Me.lblDisponibles.TextAlign = CType(EmbeddedData.ReadInt32(21124), System.Drawing.ContentAlignment)
        '
        'Label10
        '
        Me.Label10.AutoSize = EmbeddedData.ReadInt32(21128) <> 0
        Me.Label10.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21132), CType(EmbeddedData.ReadInt32(21136), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21140), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21144)))
        Me.Label10.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label10.ImeMode = CType(EmbeddedData.ReadInt32(21148), System.Windows.Forms.ImeMode)
        Me.Label10.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21152), EmbeddedData.ReadInt32(21156))
        Me.Label10.Name = StringTable.GetString(17993)
        Me.Label10.RightToLeft = CType(EmbeddedData.ReadInt32(21160), System.Windows.Forms.RightToLeft)
        Me.Label10.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21164), EmbeddedData.ReadInt32(21168))
        Me.Label10.TabIndex = EmbeddedData.ReadInt32(21172)
        Me.Label10.Text = StringTable.GetString(30251)
        Me.Label10.TextAlign = CType(EmbeddedData.ReadInt32(21176), System.Drawing.ContentAlignment)
        '
        'lblUtilizadas
        '
        Me.lblUtilizadas.AutoSize = EmbeddedData.ReadInt32(21180) <> 0
        Me.lblUtilizadas.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21184), CType(EmbeddedData.ReadInt32(21188), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21192), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21196)))
        Me.lblUtilizadas.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblUtilizadas.ImeMode = CType(EmbeddedData.ReadInt32(21200), System.Windows.Forms.ImeMode)
        Me.lblUtilizadas.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21204), EmbeddedData.ReadInt32(21208))
        Me.lblUtilizadas.MaximumSize = New System.Drawing.Size(EmbeddedData.ReadInt32(21212), EmbeddedData.ReadInt32(21216))
        Me.lblUtilizadas.Name = StringTable.GetString(30292)
        Me.lblUtilizadas.RightToLeft = CType(EmbeddedData.ReadInt32(21220), System.Windows.Forms.RightToLeft)
        Me.lblUtilizadas.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21224), EmbeddedData.ReadInt32(21228))
        Me.lblUtilizadas.TabIndex = EmbeddedData.ReadInt32(21232)
        Me.lblUtilizadas.Text = StringTable.GetString(30234)
        Me.lblUtilizadas.TextAlign = CType(EmbeddedData.ReadInt32(21236), System.Drawing.ContentAlignment)
        '
        'Label7
        '
        Me.Label7.AutoSize = EmbeddedData.ReadInt32(21240) <> 0
        Me.Label7.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21244), CType(EmbeddedData.ReadInt32(21248), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21252), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21256)))
        Me.Label7.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label7.ImeMode = CType(EmbeddedData.ReadInt32(21260), System.Windows.Forms.ImeMode)
        Me.Label7.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21264), EmbeddedData.ReadInt32(21268))
        Me.Label7.Name = StringTable.GetString(14351)
        Me.Label7.RightToLeft = CType(EmbeddedData.ReadInt32(21272), System.Windows.Forms.RightToLeft)
        Me.Label7.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21276), EmbeddedData.ReadInt32(21280))
        Me.Label7.TabIndex = EmbeddedData.ReadInt32(21284)
        Me.Label7.Text = StringTable.GetString(30319)
        Me.Label7.TextAlign = CType(EmbeddedData.ReadInt32(21288), System.Drawing.ContentAlignment)
        '
        'lblSesiones
        '
        Me.lblSesiones.AutoSize = EmbeddedData.ReadInt32(21292) <> 0
        Me.lblSesiones.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21296), CType(EmbeddedData.ReadInt32(21300), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21304), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21308)))
        Me.lblSesiones.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblSesiones.ImeMode = CType(EmbeddedData.ReadInt32(21312), System.Windows.Forms.ImeMode)
        Me.lblSesiones.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21316), EmbeddedData.ReadInt32(21320))
        Me.lblSesiones.MaximumSize = New System.Drawing.Size(EmbeddedData.ReadInt32(21324), EmbeddedData.ReadInt32(21328))
        Me.lblSesiones.Name = StringTable.GetString(30358)
        Me.lblSesiones.RightToLeft = CType(EmbeddedData.ReadInt32(21332), System.Windows.Forms.RightToLeft)
        Me.lblSesiones.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21336), EmbeddedData.ReadInt32(21340))
        Me.lblSesiones.TabIndex = EmbeddedData.ReadInt32(21344)
        Me.lblSesiones.Text = StringTable.GetString(30234)
        Me.lblSesiones.TextAlign = CType(EmbeddedData.ReadInt32(21348), System.Drawing.ContentAlignment)
        '
        'Label5
        '
        Me.Label5.AutoSize = EmbeddedData.ReadInt32(21352) <> 0
        Me.Label5.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21356), CType(EmbeddedData.ReadInt32(21360), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21364), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21368)))
        Me.Label5.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.ImeMode = CType(EmbeddedData.ReadInt32(21372), System.Windows.Forms.ImeMode)
        Me.Label5.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21376), EmbeddedData.ReadInt32(21380))
        Me.Label5.Name = StringTable.GetString(9115)
        Me.Label5.RightToLeft = CType(EmbeddedData.ReadInt32(21384), System.Windows.Forms.RightToLeft)
        Me.Label5.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21388), EmbeddedData.ReadInt32(21392))
        Me.Label5.TabIndex = EmbeddedData.ReadInt32(21396)
        Me.Label5.Text = StringTable.GetString(30381)
        Me.Label5.TextAlign = CType(EmbeddedData.ReadInt32(21400), System.Drawing.ContentAlignment)
        '
        'cmdCancelar
        '
        Me.cmdCancelar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(21404), EmbeddedData.ReadInt32(21408), EmbeddedData.ReadInt32(21412))
        Me.cmdCancelar.FlatStyle = CType(EmbeddedData.ReadInt32(21416), System.Windows.Forms.FlatStyle)
        Me.cmdCancelar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21420), CType(EmbeddedData.ReadInt32(21424), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21428), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21432)))
        Me.cmdCancelar.Image = CType(resources.GetObject(StringTable.GetString(3950)), System.Drawing.Image)
        Me.cmdCancelar.ImageAlign = CType(EmbeddedData.ReadInt32(21436), System.Drawing.ContentAlignment)
        Me.cmdCancelar.ImeMode = CType(EmbeddedData.ReadInt32(21440), System.Windows.Forms.ImeMode)
        Me.cmdCancelar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21444), EmbeddedData.ReadInt32(21448))
        Me.cmdCancelar.Name = StringTable.GetString(3985)
        Me.cmdCancelar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21452), EmbeddedData.ReadInt32(21456))
        Me.cmdCancelar.TabIndex = EmbeddedData.ReadInt32(21460)
        Me.cmdCancelar.Text = StringTable.GetString(564)
        Me.cmdCancelar.TextImageRelation = CType(EmbeddedData.ReadInt32(21464), System.Windows.Forms.TextImageRelation)
        Me.cmdCancelar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(21468) <> 0
        '
        'cmdAceptar
        '
        Me.cmdAceptar.BackColor = System.Drawing.Color.FromArgb(EmbeddedData.ReadInt32(21472), EmbeddedData.ReadInt32(21476), EmbeddedData.ReadInt32(21480))
        Me.cmdAceptar.FlatStyle = CType(EmbeddedData.ReadInt32(21484), System.Windows.Forms.FlatStyle)
        Me.cmdAceptar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21488), CType(EmbeddedData.ReadInt32(21492), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21496), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21500)))
        Me.cmdAceptar.Image = CType(resources.GetObject(StringTable.GetString(4059)), System.Drawing.Image)
        Me.cmdAceptar.ImageAlign = CType(EmbeddedData.ReadInt32(21504), System.Drawing.ContentAlignment)
        Me.cmdAceptar.ImeMode = CType(EmbeddedData.ReadInt32(21508), System.Windows.Forms.ImeMode)
        Me.cmdAceptar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21512), EmbeddedData.ReadInt32(21516))
        Me.cmdAceptar.Name = StringTable.GetString(4092)
        Me.cmdAceptar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21520), EmbeddedData.ReadInt32(21524))
        Me.cmdAceptar.TabIndex = EmbeddedData.ReadInt32(21528)
        Me.cmdAceptar.Text = StringTable.GetString(483)
        Me.cmdAceptar.TextImageRelation = CType(EmbeddedData.ReadInt32(21532), System.Windows.Forms.TextImageRelation)
        Me.cmdAceptar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(21536) <> 0
        '
        'Label11
        '
        Me.Label11.AutoSize = EmbeddedData.ReadInt32(21540) <> 0
        Me.Label11.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21544), CType(EmbeddedData.ReadInt32(21548), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21552), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21556)))
        Me.Label11.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label11.ImeMode = CType(EmbeddedData.ReadInt32(21560), System.Windows.Forms.ImeMode)
        Me.Label11.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21564), EmbeddedData.ReadInt32(21568))
        Me.Label11.Name = StringTable.GetString(19237)
        Me.Label11.RightToLeft = CType(EmbeddedData.ReadInt32(21572), System.Windows.Forms.RightToLeft)
        Me.Label11.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21576), EmbeddedData.ReadInt32(21580))
        Me.Label11.TabIndex = EmbeddedData.ReadInt32(21584)
        Me.Label11.Text = StringTable.GetString(30422)
        Me.Label11.TextAlign = CType(EmbeddedData.ReadInt32(21588), System.Drawing.ContentAlignment)
        '
        'lblNomItem
        '
        Me.lblNomItem.AutoSize = EmbeddedData.ReadInt32(21592) <> 0
        Me.lblNomItem.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21596), CType(EmbeddedData.ReadInt32(21600), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21604), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21608)))
        Me.lblNomItem.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomItem.ImeMode = CType(EmbeddedData.ReadInt32(21612), System.Windows.Forms.ImeMode)
        Me.lblNomItem.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21616), EmbeddedData.ReadInt32(21620))
        Me.lblNomItem.MaximumSize = New System.Drawing.Size(EmbeddedData.ReadInt32(21624), EmbeddedData.ReadInt32(21628))
        Me.lblNomItem.Name = StringTable.GetString(30477)
        Me.lblNomItem.RightToLeft = CType(EmbeddedData.ReadInt32(21632), System.Windows.Forms.RightToLeft)
        Me.lblNomItem.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21636), EmbeddedData.ReadInt32(21640))
        Me.lblNomItem.TabIndex = EmbeddedData.ReadInt32(21644)
        Me.lblNomItem.Text = StringTable.GetString(30234)
        Me.lblNomItem.TextAlign = CType(EmbeddedData.ReadInt32(21648), System.Drawing.ContentAlignment)
        '
        'Label9
        '
        Me.Label9.AutoSize = EmbeddedData.ReadInt32(21652) <> 0
        Me.Label9.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21656), CType(EmbeddedData.ReadInt32(21660), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21664), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21668)))
        Me.Label9.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.ImeMode = CType(EmbeddedData.ReadInt32(21672), System.Windows.Forms.ImeMode)
        Me.Label9.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21676), EmbeddedData.ReadInt32(21680))
        Me.Label9.Name = StringTable.GetString(20056)
        Me.Label9.RightToLeft = CType(EmbeddedData.ReadInt32(21684), System.Windows.Forms.RightToLeft)
        Me.Label9.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21688), EmbeddedData.ReadInt32(21692))
        Me.Label9.TabIndex = EmbeddedData.ReadInt32(21696)
        Me.Label9.Text = StringTable.GetString(30498)
        Me.Label9.TextAlign = CType(EmbeddedData.ReadInt32(21700), System.Drawing.ContentAlignment)
        '
        'lblnomCliente
        '
        Me.lblnomCliente.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(21704), CType(EmbeddedData.ReadInt32(21708), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(21712), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(21716)))
        Me.lblnomCliente.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblnomCliente.ImeMode = CType(EmbeddedData.ReadInt32(21720), System.Windows.Forms.ImeMode)
        Me.lblnomCliente.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(21724), EmbeddedData.ReadInt32(21728))
        Me.lblnomCliente.Name = StringTable.GetString(30575)
        Me.lblnomCliente.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(21732), EmbeddedData.ReadInt32(21736))
        Me.lblnomCliente.TabIndex = EmbeddedData.ReadInt32(21740)
        Me.lblnomCliente.Text = StringTable.GetString(30602)
        Me.lblnomCliente.TextAlign = CType(EmbeddedData.ReadInt32(21744), System.Drawing.ContentAlignment)
        '
        'FrmConsumoBono
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(21748), EmbeddedData.ReadSingle(21752))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(21756), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(21760), EmbeddedData.ReadInt32(21764))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(21768), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.GetString(30629)
        Me.ShowInTaskbar = EmbeddedData.ReadInt32(21772) <> 0
        Me.StartPosition = CType(EmbeddedData.ReadInt32(21776), System.Windows.Forms.FormStartPosition)
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(21780) <> 0)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(EmbeddedData.ReadInt32(21784) <> 0)
        Me.Panel2.ResumeLayout(EmbeddedData.ReadInt32(21788) <> 0)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(EmbeddedData.ReadInt32(21792) <> 0)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblnomCliente As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDisponibles As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblUtilizadas As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSesiones As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNomItem As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancelar As System.Windows.Forms.Button
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
End Class
