<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParametrosRepDom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParametrosRepDom))
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.bt_aceptar = New System.Windows.Forms.Button()
        Me.txtCantidadFac4 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNroInicial4 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtCodInicial4 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCantidadFac3 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtNroInicial3 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtCodInicial3 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtCantidadFac2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNroInicial2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCodInicial2 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCantidadFac = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNroInicial = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtCodInicial = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_salir.ForeColor = System.Drawing.Color.Black
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_salir.Location = New System.Drawing.Point(309, 319)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(381, 60)
        Me.bt_salir.TabIndex = 228
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'bt_aceptar
        '
        Me.bt_aceptar.BackColor = System.Drawing.Color.NavajoWhite
        Me.bt_aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_aceptar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.bt_aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_aceptar.Font = New System.Drawing.Font("Times New Roman", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_aceptar.ForeColor = System.Drawing.Color.Black
        Me.bt_aceptar.Image = CType(resources.GetObject("bt_aceptar.Image"), System.Drawing.Image)
        Me.bt_aceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_aceptar.Location = New System.Drawing.Point(16, 319)
        Me.bt_aceptar.Name = "bt_aceptar"
        Me.bt_aceptar.Size = New System.Drawing.Size(293, 60)
        Me.bt_aceptar.TabIndex = 227
        Me.bt_aceptar.Text = "Grabar"
        Me.bt_aceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_aceptar.UseVisualStyleBackColor = False
        '
        'txtCantidadFac4
        '
        Me.txtCantidadFac4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCantidadFac4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidadFac4.Location = New System.Drawing.Point(510, 287)
        Me.txtCantidadFac4.MaxLength = 8
        Me.txtCantidadFac4.Name = "txtCantidadFac4"
        Me.txtCantidadFac4.Size = New System.Drawing.Size(182, 16)
        Me.txtCantidadFac4.TabIndex = 226
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(507, 268)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(185, 16)
        Me.Label14.TabIndex = 225
        Me.Label14.Text = "Cantidad de Facturas:"
        '
        'txtNroInicial4
        '
        Me.txtNroInicial4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNroInicial4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroInicial4.Location = New System.Drawing.Point(312, 287)
        Me.txtNroInicial4.MaxLength = 8
        Me.txtNroInicial4.Name = "txtNroInicial4"
        Me.txtNroInicial4.Size = New System.Drawing.Size(189, 16)
        Me.txtNroInicial4.TabIndex = 224
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(309, 268)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(192, 16)
        Me.Label15.TabIndex = 223
        Me.Label15.Text = "Numero Inicial:"
        '
        'txtCodInicial4
        '
        Me.txtCodInicial4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodInicial4.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodInicial4.Location = New System.Drawing.Point(15, 287)
        Me.txtCodInicial4.MaxLength = 11
        Me.txtCodInicial4.Name = "txtCodInicial4"
        Me.txtCodInicial4.Size = New System.Drawing.Size(288, 16)
        Me.txtCodInicial4.TabIndex = 222
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(12, 268)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(291, 16)
        Me.Label16.TabIndex = 221
        Me.Label16.Text = "Código:"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(9, 245)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(304, 23)
        Me.Label17.TabIndex = 220
        Me.Label17.Tag = ""
        Me.Label17.Text = "Cuarta Factura dummy"
        '
        'txtCantidadFac3
        '
        Me.txtCantidadFac3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCantidadFac3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidadFac3.Location = New System.Drawing.Point(511, 223)
        Me.txtCantidadFac3.MaxLength = 8
        Me.txtCantidadFac3.Name = "txtCantidadFac3"
        Me.txtCantidadFac3.Size = New System.Drawing.Size(182, 16)
        Me.txtCantidadFac3.TabIndex = 219
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(508, 204)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 16)
        Me.Label10.TabIndex = 218
        Me.Label10.Text = "Cantidad de Facturas:"
        '
        'txtNroInicial3
        '
        Me.txtNroInicial3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNroInicial3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroInicial3.Location = New System.Drawing.Point(313, 223)
        Me.txtNroInicial3.MaxLength = 8
        Me.txtNroInicial3.Name = "txtNroInicial3"
        Me.txtNroInicial3.Size = New System.Drawing.Size(189, 16)
        Me.txtNroInicial3.TabIndex = 217
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(310, 204)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(192, 16)
        Me.Label11.TabIndex = 216
        Me.Label11.Text = "Numero Inicial:"
        '
        'txtCodInicial3
        '
        Me.txtCodInicial3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodInicial3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodInicial3.Location = New System.Drawing.Point(16, 223)
        Me.txtCodInicial3.MaxLength = 11
        Me.txtCodInicial3.Name = "txtCodInicial3"
        Me.txtCodInicial3.Size = New System.Drawing.Size(288, 16)
        Me.txtCodInicial3.TabIndex = 215
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 204)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(291, 16)
        Me.Label12.TabIndex = 214
        Me.Label12.Text = "Código:"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(10, 181)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(304, 23)
        Me.Label13.TabIndex = 213
        Me.Label13.Tag = ""
        Me.Label13.Text = "Tercera Factura dummy"
        '
        'txtCantidadFac2
        '
        Me.txtCantidadFac2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCantidadFac2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidadFac2.Location = New System.Drawing.Point(511, 159)
        Me.txtCantidadFac2.MaxLength = 8
        Me.txtCantidadFac2.Name = "txtCantidadFac2"
        Me.txtCantidadFac2.Size = New System.Drawing.Size(182, 16)
        Me.txtCantidadFac2.TabIndex = 212
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(508, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 16)
        Me.Label1.TabIndex = 211
        Me.Label1.Text = "Cantidad de Facturas:"
        '
        'txtNroInicial2
        '
        Me.txtNroInicial2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNroInicial2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroInicial2.Location = New System.Drawing.Point(313, 159)
        Me.txtNroInicial2.MaxLength = 8
        Me.txtNroInicial2.Name = "txtNroInicial2"
        Me.txtNroInicial2.Size = New System.Drawing.Size(189, 16)
        Me.txtNroInicial2.TabIndex = 210
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(310, 140)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.TabIndex = 209
        Me.Label2.Text = "Numero Inicial:"
        '
        'txtCodInicial2
        '
        Me.txtCodInicial2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodInicial2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodInicial2.Location = New System.Drawing.Point(16, 159)
        Me.txtCodInicial2.MaxLength = 11
        Me.txtCodInicial2.Name = "txtCodInicial2"
        Me.txtCodInicial2.Size = New System.Drawing.Size(288, 16)
        Me.txtCodInicial2.TabIndex = 208
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(291, 16)
        Me.Label7.TabIndex = 207
        Me.Label7.Text = "Código:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(10, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(304, 23)
        Me.Label9.TabIndex = 206
        Me.Label9.Tag = ""
        Me.Label9.Text = "Segunda Factura dummy"
        '
        'txtCantidadFac
        '
        Me.txtCantidadFac.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCantidadFac.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCantidadFac.Location = New System.Drawing.Point(510, 96)
        Me.txtCantidadFac.MaxLength = 8
        Me.txtCantidadFac.Name = "txtCantidadFac"
        Me.txtCantidadFac.Size = New System.Drawing.Size(182, 16)
        Me.txtCantidadFac.TabIndex = 205
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(507, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(185, 16)
        Me.Label8.TabIndex = 204
        Me.Label8.Text = "Cantidad de Facturas:"
        '
        'txtNroInicial
        '
        Me.txtNroInicial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNroInicial.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNroInicial.Location = New System.Drawing.Point(312, 96)
        Me.txtNroInicial.MaxLength = 8
        Me.txtNroInicial.Name = "txtNroInicial"
        Me.txtNroInicial.Size = New System.Drawing.Size(189, 16)
        Me.txtNroInicial.TabIndex = 203
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(309, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(192, 16)
        Me.Label6.TabIndex = 202
        Me.Label6.Text = "Numero Inicial:"
        '
        'txtCodInicial
        '
        Me.txtCodInicial.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCodInicial.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodInicial.Location = New System.Drawing.Point(15, 96)
        Me.txtCodInicial.MaxLength = 11
        Me.txtCodInicial.Name = "txtCodInicial"
        Me.txtCodInicial.Size = New System.Drawing.Size(288, 16)
        Me.txtCodInicial.TabIndex = 201
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.bt_salir)
        Me.Panel2.Controls.Add(Me.bt_aceptar)
        Me.Panel2.Controls.Add(Me.txtCantidadFac4)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.txtNroInicial4)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.txtCodInicial4)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.txtCantidadFac3)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.txtNroInicial3)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.txtCodInicial3)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Label13)
        Me.Panel2.Controls.Add(Me.txtCantidadFac2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtNroInicial2)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtCodInicial2)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtCantidadFac)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.txtNroInicial)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txtCodInicial)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(700, 392)
        Me.Panel2.TabIndex = 203
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 77)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(291, 16)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "Código:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 54)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(304, 23)
        Me.Label4.TabIndex = 199
        Me.Label4.Tag = ""
        Me.Label4.Text = "Primera Factura"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(689, 29)
        Me.Label5.TabIndex = 198
        Me.Label5.Tag = ""
        Me.Label5.Text = "Parametros Rep. Domiciliarias"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmParametrosRepDom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 394)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmParametrosRepDom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents bt_salir As Button
    Friend WithEvents bt_aceptar As Button
    Friend WithEvents txtCantidadFac4 As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txtNroInicial4 As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtCodInicial4 As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txtCantidadFac3 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtNroInicial3 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtCodInicial3 As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents txtCantidadFac2 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNroInicial2 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCodInicial2 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtCantidadFac As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtNroInicial As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtCodInicial As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
End Class
