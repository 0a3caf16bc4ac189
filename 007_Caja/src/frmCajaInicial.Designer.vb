Imports App

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCajaInicial
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(System.Type.GetTypeFromHandle(InitialCashHolder.GetTypeHandle()))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.frDirector = New System.Windows.Forms.Panel()
        Me.lblNomEmpleado = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frModificando = New System.Windows.Forms.Panel()
        Me.cmdSiModificar = New System.Windows.Forms.Button()
        Me.cmdNoModificar = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtValorAnterior = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.frDirector.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frModificando.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = CType(EmbeddedData.ReadInt32(6468), System.Windows.Forms.FlatStyle)
        Me.Button1.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6472), CType(EmbeddedData.ReadInt32(6476), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6480), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6484)))
        Me.Button1.Image = CType(resources.GetObject(StringTable.GetString(12770)), System.Drawing.Image)
        Me.Button1.ImageAlign = CType(EmbeddedData.ReadInt32(6488), System.Drawing.ContentAlignment)
        Me.Button1.ImeMode = CType(EmbeddedData.ReadInt32(6492), System.Windows.Forms.ImeMode)
        Me.Button1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6496), EmbeddedData.ReadInt32(6500))
        Me.Button1.Name = StringTable.GetString(9542)
        Me.Button1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6504), EmbeddedData.ReadInt32(6508))
        Me.Button1.TabIndex = EmbeddedData.ReadInt32(6512)
        Me.Button1.Text = StringTable.GetString(483)
        Me.Button1.TextAlign = CType(EmbeddedData.ReadInt32(6516), System.Drawing.ContentAlignment)
        Me.Button1.UseVisualStyleBackColor = EmbeddedData.ReadInt32(6520) <> 0
        '
        'frDirector
        '
        Me.frDirector.Controls.Add(Me.lblNomEmpleado)
        Me.frDirector.Controls.Add(Me.Label1)
        Me.frDirector.Controls.Add(Me.txtImporte)
        Me.frDirector.Controls.Add(Me.lblHora)
        Me.frDirector.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6524), EmbeddedData.ReadInt32(6528))
        Me.frDirector.Name = StringTable.GetString(12797)
        Me.frDirector.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6532), EmbeddedData.ReadInt32(6536))
        Me.frDirector.TabIndex = EmbeddedData.ReadInt32(6540)
        '
        'lblNomEmpleado
        '
        Me.lblNomEmpleado.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6544), CType(EmbeddedData.ReadInt32(6548), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6552), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6556)))
        Me.lblNomEmpleado.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6560), EmbeddedData.ReadInt32(6564))
        Me.lblNomEmpleado.Name = StringTable.GetString(12818)
        Me.lblNomEmpleado.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6568), EmbeddedData.ReadInt32(6572))
        Me.lblNomEmpleado.TabIndex = EmbeddedData.ReadInt32(6576)
        Me.lblNomEmpleado.Text = StringTable.GetString(12847)
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6580), CType(EmbeddedData.ReadInt32(6584), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6588), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6592)))
        Me.Label1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6596), EmbeddedData.ReadInt32(6600))
        Me.Label1.Name = StringTable.GetString(3791)
        Me.Label1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6604), EmbeddedData.ReadInt32(6608))
        Me.Label1.TabIndex = EmbeddedData.ReadInt32(6612)
        Me.Label1.Text = StringTable.GetString(12876)
        '
        'txtImporte
        '
        Me.txtImporte.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6616), CType(EmbeddedData.ReadInt32(6620), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6624), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6628)))
        Me.txtImporte.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6632), EmbeddedData.ReadInt32(6636))
        Me.txtImporte.Name = StringTable.GetString(12925)
        Me.txtImporte.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6640), EmbeddedData.ReadInt32(6644))
        Me.txtImporte.TabIndex = EmbeddedData.ReadInt32(6648)
        Me.txtImporte.TextAlign = CType(EmbeddedData.ReadInt32(6652), System.Windows.Forms.HorizontalAlignment)
        '
        'lblHora
        '
        Me.lblHora.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6656), CType(EmbeddedData.ReadInt32(6660), System.Drawing.FontStyle))
        Me.lblHora.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHora.ImeMode = CType(EmbeddedData.ReadInt32(6664), System.Windows.Forms.ImeMode)
        Me.lblHora.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6668), EmbeddedData.ReadInt32(6672))
        Me.lblHora.Name = StringTable.GetString(12946)
        Me.lblHora.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6676), EmbeddedData.ReadInt32(6680))
        Me.lblHora.TabIndex = EmbeddedData.ReadInt32(6684)
        Me.lblHora.Text = StringTable.GetString(12961)
        Me.lblHora.TextAlign = CType(EmbeddedData.ReadInt32(6688), System.Drawing.ContentAlignment)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = CType(EmbeddedData.ReadInt32(6692), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6696), CType(EmbeddedData.ReadInt32(6700), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6704), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6708)))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(13036)), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = CType(EmbeddedData.ReadInt32(6712), System.Drawing.ContentAlignment)
        Me.cmd_Salir.ImeMode = CType(EmbeddedData.ReadInt32(6716), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6720), EmbeddedData.ReadInt32(6724))
        Me.cmd_Salir.Name = StringTable.GetString(7933)
        Me.cmd_Salir.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6728), EmbeddedData.ReadInt32(6732))
        Me.cmd_Salir.TabIndex = EmbeddedData.ReadInt32(6736)
        Me.cmd_Salir.Text = StringTable.GetString(564)
        Me.cmd_Salir.TextAlign = CType(EmbeddedData.ReadInt32(6740), System.Drawing.ContentAlignment)
        Me.cmd_Salir.UseVisualStyleBackColor = EmbeddedData.ReadInt32(6744) <> 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LocucionVoz1)
        Me.Panel1.Controls.Add(Me.frModificando)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.frDirector)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Dock = CType(EmbeddedData.ReadInt32(6748), System.Windows.Forms.DockStyle)
        Me.Panel1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6752), EmbeddedData.ReadInt32(6756))
        Me.Panel1.Name = StringTable.GetString(7620)
        Me.Panel1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6760), EmbeddedData.ReadInt32(6764))
        Me.Panel1.TabIndex = EmbeddedData.ReadInt32(6768)
        '
        'frModificando
        '
        Me.frModificando.Controls.Add(Me.cmdSiModificar)
        Me.frModificando.Controls.Add(Me.cmdNoModificar)
        Me.frModificando.Controls.Add(Me.Label4)
        Me.frModificando.Controls.Add(Me.txtValorAnterior)
        Me.frModificando.Controls.Add(Me.Label3)
        Me.frModificando.Controls.Add(Me.Label2)
        Me.frModificando.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6772), EmbeddedData.ReadInt32(6776))
        Me.frModificando.Name = StringTable.GetString(13067)
        Me.frModificando.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6780), EmbeddedData.ReadInt32(6784))
        Me.frModificando.TabIndex = EmbeddedData.ReadInt32(6788)
        Me.frModificando.Visible = EmbeddedData.ReadInt32(6792) <> 0
        '
        'cmdSiModificar
        '
        Me.cmdSiModificar.BackColor = System.Drawing.Color.White
        Me.cmdSiModificar.FlatStyle = CType(EmbeddedData.ReadInt32(6796), System.Windows.Forms.FlatStyle)
        Me.cmdSiModificar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6800), CType(EmbeddedData.ReadInt32(6804), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6808), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6812)))
        Me.cmdSiModificar.Image = CType(resources.GetObject(StringTable.GetString(13094)), System.Drawing.Image)
        Me.cmdSiModificar.ImageAlign = CType(EmbeddedData.ReadInt32(6816), System.Drawing.ContentAlignment)
        Me.cmdSiModificar.ImeMode = CType(EmbeddedData.ReadInt32(6820), System.Windows.Forms.ImeMode)
        Me.cmdSiModificar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6824), EmbeddedData.ReadInt32(6828))
        Me.cmdSiModificar.Name = StringTable.GetString(13135)
        Me.cmdSiModificar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6832), EmbeddedData.ReadInt32(6836))
        Me.cmdSiModificar.TabIndex = EmbeddedData.ReadInt32(6840)
        Me.cmdSiModificar.Text = StringTable.GetString(13164)
        Me.cmdSiModificar.TextAlign = CType(EmbeddedData.ReadInt32(6844), System.Drawing.ContentAlignment)
        Me.cmdSiModificar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(6848) <> 0
        '
        'cmdNoModificar
        '
        Me.cmdNoModificar.BackColor = System.Drawing.Color.White
        Me.cmdNoModificar.FlatStyle = CType(EmbeddedData.ReadInt32(6852), System.Windows.Forms.FlatStyle)
        Me.cmdNoModificar.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6856), CType(EmbeddedData.ReadInt32(6860), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6864), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6868)))
        Me.cmdNoModificar.Image = CType(resources.GetObject(StringTable.GetString(13169)), System.Drawing.Image)
        Me.cmdNoModificar.ImageAlign = CType(EmbeddedData.ReadInt32(6872), System.Drawing.ContentAlignment)
        Me.cmdNoModificar.ImeMode = CType(EmbeddedData.ReadInt32(6876), System.Windows.Forms.ImeMode)
        Me.cmdNoModificar.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6880), EmbeddedData.ReadInt32(6884))
        Me.cmdNoModificar.Name = StringTable.GetString(13210)
        Me.cmdNoModificar.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6888), EmbeddedData.ReadInt32(6892))
        Me.cmdNoModificar.TabIndex = EmbeddedData.ReadInt32(6896)
        Me.cmdNoModificar.Text = StringTable.GetString(13239)
        Me.cmdNoModificar.TextAlign = CType(EmbeddedData.ReadInt32(6900), System.Drawing.ContentAlignment)
        Me.cmdNoModificar.UseVisualStyleBackColor = EmbeddedData.ReadInt32(6904) <> 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6908), CType(EmbeddedData.ReadInt32(6912), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6916), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6920)))
        Me.Label4.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6924), EmbeddedData.ReadInt32(6928))
        Me.Label4.Name = StringTable.GetString(607)
        Me.Label4.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6932), EmbeddedData.ReadInt32(6936))
        Me.Label4.TabIndex = EmbeddedData.ReadInt32(6940)
        Me.Label4.Text = StringTable.GetString(13244)
        Me.Label4.TextAlign = CType(EmbeddedData.ReadInt32(6944), System.Drawing.ContentAlignment)
        '
        'txtValorAnterior
        '
        Me.txtValorAnterior.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6948), CType(EmbeddedData.ReadInt32(6952), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(6956), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(6960)))
        Me.txtValorAnterior.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(6964), EmbeddedData.ReadInt32(6968))
        Me.txtValorAnterior.Name = StringTable.GetString(13283)
        Me.txtValorAnterior.ReadOnly = EmbeddedData.ReadInt32(6972) <> 0
        Me.txtValorAnterior.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(6976), EmbeddedData.ReadInt32(6980))
        Me.txtValorAnterior.TabIndex = EmbeddedData.ReadInt32(6984)
        Me.txtValorAnterior.TextAlign = CType(EmbeddedData.ReadInt32(6988), System.Windows.Forms.HorizontalAlignment)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(6992), CType(EmbeddedData.ReadInt32(6996), System.Drawing.FontStyle), CType(EmbeddedData.ReadInt32(7000), System.Drawing.GraphicsUnit), CByte(EmbeddedData.ReadInt32(7004)))
        Me.Label3.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(7008), EmbeddedData.ReadInt32(7012))
        Me.Label3.Name = StringTable.GetString(4190)
        Me.Label3.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(7016), EmbeddedData.ReadInt32(7020))
        Me.Label3.TabIndex = EmbeddedData.ReadInt32(7024)
        Me.Label3.Text = StringTable.GetString(13316)
        Me.Label3.TextAlign = CType(EmbeddedData.ReadInt32(7028), System.Drawing.ContentAlignment)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(402), EmbeddedData.ReadSingle(7032), CType(EmbeddedData.ReadInt32(7036), System.Drawing.FontStyle))
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = CType(EmbeddedData.ReadInt32(7040), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(7044), EmbeddedData.ReadInt32(7048))
        Me.Label2.Name = StringTable.GetString(3719)
        Me.Label2.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(7052), EmbeddedData.ReadInt32(7056))
        Me.Label2.TabIndex = EmbeddedData.ReadInt32(7060)
        Me.Label2.Text = StringTable.GetString(13429)
        Me.Label2.TextAlign = CType(EmbeddedData.ReadInt32(7064), System.Drawing.ContentAlignment)
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = StringTable.GetString(4282)
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = StringTable.GetString(13486)
        Me.LocucionVoz1.Location = New System.Drawing.Point(EmbeddedData.ReadInt32(7068), EmbeddedData.ReadInt32(7072))
        Me.LocucionVoz1.Name = StringTable.GetString(4294)
        Me.LocucionVoz1.Size = New System.Drawing.Size(EmbeddedData.ReadInt32(7076), EmbeddedData.ReadInt32(7080))
        Me.LocucionVoz1.TabIndex = EmbeddedData.ReadInt32(7084)
        '
        'frmCajaInicial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(EmbeddedData.ReadSingle(7088), EmbeddedData.ReadSingle(7092))
        Me.AutoScaleMode = CType(EmbeddedData.ReadInt32(7096), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(EmbeddedData.ReadInt32(7100), EmbeddedData.ReadInt32(7104))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(EmbeddedData.ReadInt32(7108), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.GetString(13491)
        Me.ShowInTaskbar = EmbeddedData.ReadInt32(7112) <> 0
        Me.StartPosition = CType(EmbeddedData.ReadInt32(7116), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(13491)
        Me.frDirector.ResumeLayout(EmbeddedData.ReadInt32(7120) <> 0)
        Me.frDirector.PerformLayout()
        Me.Panel1.ResumeLayout(EmbeddedData.ReadInt32(7124) <> 0)
        Me.frModificando.ResumeLayout(EmbeddedData.ReadInt32(7128) <> 0)
        Me.frModificando.PerformLayout()
        Me.ResumeLayout(EmbeddedData.ReadInt32(7132) <> 0)

    End Sub

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents frDirector As System.Windows.Forms.Panel
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents lblHora As System.Windows.Forms.Label
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents lblNomEmpleado As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents frModificando As System.Windows.Forms.Panel
    Friend WithEvents cmdSiModificar As System.Windows.Forms.Button
    Friend WithEvents cmdNoModificar As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtValorAnterior As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
End Class
