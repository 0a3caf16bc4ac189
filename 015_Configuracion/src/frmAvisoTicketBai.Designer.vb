Imports Helpers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAvisoTicketBai
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAvisoTicketBai))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(1176), CType(NumberTable.GetInt32(1180), System.Drawing.FontStyle), CType(NumberTable.GetInt32(1184), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(1188), Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = CType(NumberTable.GetInt32(1192), System.Windows.Forms.ImeMode)
        Me.Label3.Location = New System.Drawing.Point(NumberTable.GetInt32(1196), NumberTable.GetInt32(1200))
        Me.Label3.Name = StringTable.GetString(337)
        Me.Label3.Size = New System.Drawing.Size(NumberTable.GetInt32(1204), NumberTable.GetInt32(1208))
        Me.Label3.TabIndex = NumberTable.GetInt32(1212)
        Me.Label3.Text = StringTable.GetString(2213)
        Me.Label3.TextAlign = CType(NumberTable.GetInt32(1216), System.Drawing.ContentAlignment)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(NumberTable.GetInt32(1220), NumberTable.GetInt32(1224))
        Me.Panel1.Name = StringTable.GetString(171)
        Me.Panel1.Size = New System.Drawing.Size(NumberTable.GetInt32(1228), NumberTable.GetInt32(1232))
        Me.Panel1.TabIndex = NumberTable.GetInt32(1236)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(1240), CType(NumberTable.GetInt32(1244), System.Drawing.FontStyle), CType(NumberTable.GetInt32(1248), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(1252), Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = CType(NumberTable.GetInt32(1256), System.Windows.Forms.ImeMode)
        Me.Label2.Location = New System.Drawing.Point(NumberTable.GetInt32(1260), NumberTable.GetInt32(1264))
        Me.Label2.Name = StringTable.GetString(373)
        Me.Label2.Size = New System.Drawing.Size(NumberTable.GetInt32(1268), NumberTable.GetInt32(1272))
        Me.Label2.TabIndex = NumberTable.GetInt32(1276)
        Me.Label2.Text = StringTable.GetString(2503)
        Me.Label2.TextAlign = CType(NumberTable.GetInt32(1280), System.Drawing.ContentAlignment)
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.FromArgb(NumberTable.GetInt32(1284), NumberTable.GetInt32(1288), NumberTable.GetInt32(1292))
        Me.cmd_Salir.FlatStyle = CType(NumberTable.GetInt32(1296), System.Windows.Forms.FlatStyle)
        Me.cmd_Salir.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(1300), CType(NumberTable.GetInt32(1304), System.Drawing.FontStyle), CType(NumberTable.GetInt32(1308), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(1312), Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject(StringTable.GetString(532)), System.Drawing.Image)
        Me.cmd_Salir.ImeMode = CType(NumberTable.GetInt32(1316), System.Windows.Forms.ImeMode)
        Me.cmd_Salir.Location = New System.Drawing.Point(NumberTable.GetInt32(1320), NumberTable.GetInt32(1324))
        Me.cmd_Salir.Name = StringTable.GetString(563)
        Me.cmd_Salir.Size = New System.Drawing.Size(NumberTable.GetInt32(1328), NumberTable.GetInt32(1332))
        Me.cmd_Salir.TabIndex = NumberTable.GetInt32(1336)
        Me.cmd_Salir.Text = StringTable.GetString(582)
        Me.cmd_Salir.TextAlign = CType(NumberTable.GetInt32(1340), System.Drawing.ContentAlignment)
        Me.cmd_Salir.TextImageRelation = CType(NumberTable.GetInt32(1344), System.Windows.Forms.TextImageRelation)
        Me.cmd_Salir.UseVisualStyleBackColor = NumberTable.GetInt32(1348) <> 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(1352), CType(NumberTable.GetInt32(1356), System.Drawing.FontStyle), CType(NumberTable.GetInt32(1360), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(1364), Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = CType(NumberTable.GetInt32(1368), System.Windows.Forms.ImeMode)
        Me.Label1.Location = New System.Drawing.Point(NumberTable.GetInt32(1372), NumberTable.GetInt32(1376))
        Me.Label1.Name = StringTable.GetString(593)
        Me.Label1.Size = New System.Drawing.Size(NumberTable.GetInt32(1380), NumberTable.GetInt32(1384))
        Me.Label1.TabIndex = NumberTable.GetInt32(1388)
        Me.Label1.Text = StringTable.GetString(606)
        Me.Label1.TextAlign = CType(NumberTable.GetInt32(1392), System.Drawing.ContentAlignment)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font(StringTable.GetString(184), NumberTable.GetSingle(1396), CType(NumberTable.GetInt32(1400), System.Drawing.FontStyle), CType(NumberTable.GetInt32(1404), System.Drawing.GraphicsUnit), CType(NumberTable.GetInt32(1408), Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = CType(NumberTable.GetInt32(1412), System.Windows.Forms.ImeMode)
        Me.Label4.Location = New System.Drawing.Point(NumberTable.GetInt32(1416), NumberTable.GetInt32(1420))
        Me.Label4.Name = StringTable.GetString(199)
        Me.Label4.Size = New System.Drawing.Size(NumberTable.GetInt32(1424), NumberTable.GetInt32(1428))
        Me.Label4.TabIndex = NumberTable.GetInt32(1432)
        Me.Label4.Text = StringTable.GetString(2677)
        Me.Label4.TextAlign = CType(NumberTable.GetInt32(1436), System.Drawing.ContentAlignment)
        '
        'frmAvisoTicketBai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumberTable.GetSingle(1440), NumberTable.GetSingle(1444))
        Me.AutoScaleMode = CType(NumberTable.GetInt32(1448), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumberTable.GetInt32(1452), NumberTable.GetInt32(1456))
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(NumberTable.GetInt32(1460), System.Windows.Forms.FormBorderStyle)
        Me.Name = StringTable.GetString(2985)
        Me.StartPosition = CType(NumberTable.GetInt32(1464), System.Windows.Forms.FormStartPosition)
        Me.Panel1.ResumeLayout(NumberTable.GetInt32(1468) <> 0)
        Me.ResumeLayout(NumberTable.GetInt32(1472) <> 0)

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
End Class
