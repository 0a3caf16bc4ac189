<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoInfoDestino
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoInfoDestino))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optEliminar = New System.Windows.Forms.RadioButton()
        Me.optConservar = New System.Windows.Forms.RadioButton()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.optConservar)
        Me.Panel1.Controls.Add(Me.optEliminar)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.cmdSalir)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = CType(Helpers.NumberTable.GetInt32(484), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(488), Helpers.NumberTable.GetInt32(492))
        Me.Panel1.Name = Helpers.StringTable.GetString(171)
        Me.Panel1.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(496), Helpers.NumberTable.GetInt32(500))
        Me.Panel1.TabIndex = Helpers.NumberTable.GetInt32(504)
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatStyle = CType(Helpers.NumberTable.GetInt32(508), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(512), CType(Helpers.NumberTable.GetInt32(516), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(520), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(524)))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Image = CType(resources.GetObject(Helpers.StringTable.GetString(1067)), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(Helpers.NumberTable.GetInt32(528), System.Drawing.ContentAlignment)
        Me.Button1.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(532), Helpers.NumberTable.GetInt32(536))
        Me.Button1.Name = Helpers.StringTable.GetString(1094)
        Me.Button1.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(540), Helpers.NumberTable.GetInt32(544))
        Me.Button1.TabIndex = Helpers.NumberTable.GetInt32(548)
        Me.Button1.Text = Helpers.StringTable.GetString(1109)
        Me.Button1.TextImageRelation = CType(Helpers.NumberTable.GetInt32(552), System.Windows.Forms.TextImageRelation)
        Me.Button1.UseVisualStyleBackColor = Helpers.NumberTable.GetInt32(556) <> 0
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.cmdSalir.FlatStyle = CType(Helpers.NumberTable.GetInt32(560), System.Windows.Forms.FlatStyle)
        Me.cmdSalir.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(564), CType(Helpers.NumberTable.GetInt32(568), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(572), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(576)))
        Me.cmdSalir.ForeColor = System.Drawing.Color.Black
        Me.cmdSalir.Image = CType(resources.GetObject(Helpers.StringTable.GetString(1146)), System.Drawing.Image)
        Me.cmdSalir.ImageAlign = CType(Helpers.NumberTable.GetInt32(580), System.Drawing.ContentAlignment)
        Me.cmdSalir.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(584), Helpers.NumberTable.GetInt32(588))
        Me.cmdSalir.Name = Helpers.StringTable.GetString(1175)
        Me.cmdSalir.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(592), Helpers.NumberTable.GetInt32(596))
        Me.cmdSalir.TabIndex = Helpers.NumberTable.GetInt32(600)
        Me.cmdSalir.Text = Helpers.StringTable.GetString(1192)
        Me.cmdSalir.TextImageRelation = CType(Helpers.NumberTable.GetInt32(604), System.Windows.Forms.TextImageRelation)
        Me.cmdSalir.UseVisualStyleBackColor = Helpers.NumberTable.GetInt32(608) <> 0
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(612), CType(Helpers.NumberTable.GetInt32(616), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(620), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(624)))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(628), Helpers.NumberTable.GetInt32(632))
        Me.Label2.Name = Helpers.StringTable.GetString(373)
        Me.Label2.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(636), Helpers.NumberTable.GetInt32(640))
        Me.Label2.TabIndex = Helpers.NumberTable.GetInt32(644)
        Me.Label2.Text = Helpers.StringTable.GetString(1211)
        Me.Label2.TextAlign = CType(Helpers.NumberTable.GetInt32(648), System.Drawing.ContentAlignment)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(652), CType(Helpers.NumberTable.GetInt32(656), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(660), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(664)))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(668), Helpers.NumberTable.GetInt32(672))
        Me.Label1.Name = Helpers.StringTable.GetString(593)
        Me.Label1.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(676), Helpers.NumberTable.GetInt32(680))
        Me.Label1.TabIndex = Helpers.NumberTable.GetInt32(684)
        Me.Label1.Text = Helpers.StringTable.GetString(1246)
        Me.Label1.TextAlign = CType(Helpers.NumberTable.GetInt32(688), System.Drawing.ContentAlignment)
        '
        'optEliminar
        '
        Me.optEliminar.CheckAlign = CType(Helpers.NumberTable.GetInt32(692), System.Drawing.ContentAlignment)
        Me.optEliminar.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(696), CType(Helpers.NumberTable.GetInt32(700), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(704), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(708)))
        Me.optEliminar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optEliminar.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(712), Helpers.NumberTable.GetInt32(716))
        Me.optEliminar.Name = Helpers.StringTable.GetString(1341)
        Me.optEliminar.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(720), Helpers.NumberTable.GetInt32(724))
        Me.optEliminar.TabIndex = Helpers.NumberTable.GetInt32(728)
        Me.optEliminar.TabStop = Helpers.NumberTable.GetInt32(732) <> 0
        Me.optEliminar.Text = Helpers.StringTable.GetString(1364)
        Me.optEliminar.UseVisualStyleBackColor = Helpers.NumberTable.GetInt32(736) <> 0
        '
        'optConservar
        '
        Me.optConservar.CheckAlign = CType(Helpers.NumberTable.GetInt32(740), System.Drawing.ContentAlignment)
        Me.optConservar.Font = New System.Drawing.Font(Helpers.StringTable.GetString(184), Helpers.NumberTable.GetSingle(744), CType(Helpers.NumberTable.GetInt32(748), System.Drawing.FontStyle), CType(Helpers.NumberTable.GetInt32(752), System.Drawing.GraphicsUnit), CByte(Helpers.NumberTable.GetInt32(756)))
        Me.optConservar.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.optConservar.Location = New System.Drawing.Point(Helpers.NumberTable.GetInt32(760), Helpers.NumberTable.GetInt32(764))
        Me.optConservar.Name = Helpers.StringTable.GetString(1443)
        Me.optConservar.Size = New System.Drawing.Size(Helpers.NumberTable.GetInt32(768), Helpers.NumberTable.GetInt32(772))
        Me.optConservar.TabIndex = Helpers.NumberTable.GetInt32(776)
        Me.optConservar.TabStop = Helpers.NumberTable.GetInt32(780) <> 0
        Me.optConservar.Text = Helpers.StringTable.GetString(1468)
        Me.optConservar.UseVisualStyleBackColor = Helpers.NumberTable.GetInt32(784) <> 0
        '
        'frmAvisoInfoDestino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(Helpers.NumberTable.GetSingle(788), Helpers.NumberTable.GetSingle(792))
        Me.AutoScaleMode = CType(Helpers.NumberTable.GetInt32(796), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(Helpers.NumberTable.GetInt32(800), Helpers.NumberTable.GetInt32(804))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(Helpers.NumberTable.GetInt32(808), System.Windows.Forms.FormBorderStyle)
        Me.Name = Helpers.StringTable.GetString(1549)
        Me.ShowInTaskbar = Helpers.NumberTable.GetInt32(812) <> 0
        Me.StartPosition = CType(Helpers.NumberTable.GetInt32(816), System.Windows.Forms.FormStartPosition)
        Me.Text = Helpers.StringTable.GetString(1549)
        Me.Panel1.ResumeLayout(Helpers.NumberTable.GetInt32(820) <> 0)
        Me.ResumeLayout(Helpers.NumberTable.GetInt32(824) <> 0)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdSalir As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents optConservar As RadioButton
    Friend WithEvents optEliminar As RadioButton
End Class
