<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PanelTactil
    Inherits System.Windows.Forms.UserControl

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelTactil))
        Me.panelBotonesTactil = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_SelColor = New System.Windows.Forms.Label()
        Me.cmd_Izq = New System.Windows.Forms.Button()
        Me.lbl_SelMovimiento = New System.Windows.Forms.Label()
        Me.cmd_Der = New System.Windows.Forms.Button()
        Me.panelMovimiento = New System.Windows.Forms.Panel()
        Me.Panel_3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_1 = New System.Windows.Forms.TableLayoutPanel()
        Me.tmrMovDerecha = New System.Windows.Forms.Timer(Me.components)
        Me.tmrMovIzquierda = New System.Windows.Forms.Timer(Me.components)
        Me.panelBotonesTactil.SuspendLayout()
        Me.panelMovimiento.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelBotonesTactil
        '
        Me.panelBotonesTactil.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panelBotonesTactil.AutoScroll = True
        Me.panelBotonesTactil.ColumnCount = 4
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.panelBotonesTactil.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.panelBotonesTactil.Controls.Add(Me.lbl_SelColor, 3, 0)
        Me.panelBotonesTactil.Controls.Add(Me.cmd_Izq, 0, 1)
        Me.panelBotonesTactil.Controls.Add(Me.lbl_SelMovimiento, 0, 0)
        Me.panelBotonesTactil.Controls.Add(Me.cmd_Der, 3, 1)
        Me.panelBotonesTactil.Controls.Add(Me.panelMovimiento, 1, 1)
        Me.panelBotonesTactil.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.panelBotonesTactil.Location = New System.Drawing.Point(3, 3)
        Me.panelBotonesTactil.Name = "panelBotonesTactil"
        Me.panelBotonesTactil.RowCount = 2
        Me.panelBotonesTactil.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 8.333282!))
        Me.panelBotonesTactil.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 91.66672!))
        Me.panelBotonesTactil.Size = New System.Drawing.Size(1403, 407)
        Me.panelBotonesTactil.TabIndex = 14
        Me.panelBotonesTactil.Tag = "NoCtrlVacio"
        '
        'lbl_SelColor
        '
        Me.lbl_SelColor.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_SelColor.BackColor = System.Drawing.Color.White
        Me.lbl_SelColor.Location = New System.Drawing.Point(1171, 3)
        Me.lbl_SelColor.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_SelColor.Name = "lbl_SelColor"
        Me.lbl_SelColor.Size = New System.Drawing.Size(229, 27)
        Me.lbl_SelColor.TabIndex = 4
        Me.lbl_SelColor.Text = "COLOR"
        Me.lbl_SelColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Izq
        '
        Me.cmd_Izq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd_Izq.FlatAppearance.BorderSize = 0
        Me.cmd_Izq.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Izq.Image = CType(resources.GetObject("cmd_Izq.Image"), System.Drawing.Image)
        Me.cmd_Izq.Location = New System.Drawing.Point(3, 36)
        Me.cmd_Izq.Name = "cmd_Izq"
        Me.cmd_Izq.Size = New System.Drawing.Size(255, 368)
        Me.cmd_Izq.TabIndex = 1
        Me.cmd_Izq.UseVisualStyleBackColor = True
        '
        'lbl_SelMovimiento
        '
        Me.lbl_SelMovimiento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_SelMovimiento.BackColor = System.Drawing.Color.White
        Me.lbl_SelMovimiento.Location = New System.Drawing.Point(3, 3)
        Me.lbl_SelMovimiento.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_SelMovimiento.Name = "lbl_SelMovimiento"
        Me.lbl_SelMovimiento.Size = New System.Drawing.Size(255, 27)
        Me.lbl_SelMovimiento.TabIndex = 0
        Me.lbl_SelMovimiento.Text = "MOVIM."
        Me.lbl_SelMovimiento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Der
        '
        Me.cmd_Der.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd_Der.FlatAppearance.BorderSize = 0
        Me.cmd_Der.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Der.Image = CType(resources.GetObject("cmd_Der.Image"), System.Drawing.Image)
        Me.cmd_Der.Location = New System.Drawing.Point(1174, 36)
        Me.cmd_Der.Name = "cmd_Der"
        Me.cmd_Der.Size = New System.Drawing.Size(226, 368)
        Me.cmd_Der.TabIndex = 3
        Me.cmd_Der.UseVisualStyleBackColor = True
        '
        'panelMovimiento
        '
        Me.panelMovimiento.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelBotonesTactil.SetColumnSpan(Me.panelMovimiento, 2)
        Me.panelMovimiento.Controls.Add(Me.Panel_3)
        Me.panelMovimiento.Controls.Add(Me.Panel_2)
        Me.panelMovimiento.Controls.Add(Me.Panel_1)
        Me.panelMovimiento.Location = New System.Drawing.Point(3, 36)
        Me.panelMovimiento.Name = "panelMovimiento"
        Me.panelMovimiento.Size = New System.Drawing.Size(1397, 368)
        Me.panelMovimiento.TabIndex = 5
        Me.panelMovimiento.Tag = "NoCtrlVacio"
        '
        'Panel_3
        '
        Me.Panel_3.BackColor = System.Drawing.Color.Red
        Me.Panel_3.ColumnCount = 2
        Me.Panel_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.Panel_3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.Panel_3.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_3.Location = New System.Drawing.Point(716, 354)
        Me.Panel_3.Margin = New System.Windows.Forms.Padding(3)
        Me.Panel_3.Name = "Panel_3"
        Me.Panel_3.RowCount = 2
        Me.Panel_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_3.Size = New System.Drawing.Size(470, 175)
        Me.Panel_3.TabIndex = 3
        Me.Panel_3.Visible = False
        '
        'Panel_2
        '
        Me.Panel_2.BackColor = System.Drawing.Color.Yellow
        Me.Panel_2.ColumnCount = 2
        Me.Panel_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_2.Location = New System.Drawing.Point(365, 54)
        Me.Panel_2.Margin = New System.Windows.Forms.Padding(3)
        Me.Panel_2.Name = "Panel_2"
        Me.Panel_2.RowCount = 2
        Me.Panel_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_2.Size = New System.Drawing.Size(649, 284)
        Me.Panel_2.TabIndex = 4
        Me.Panel_2.Visible = False
        '
        'Panel_1
        '
        Me.Panel_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(12, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.Panel_1.ColumnCount = 2
        Me.Panel_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.Panel_1.Location = New System.Drawing.Point(15, 72)
        Me.Panel_1.Margin = New System.Windows.Forms.Padding(3)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.RowCount = 2
        Me.Panel_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.Panel_1.Size = New System.Drawing.Size(346, 284)
        Me.Panel_1.TabIndex = 2
        Me.Panel_1.Visible = False
        '
        'tmrMovDerecha
        '
        Me.tmrMovDerecha.Interval = 30
        '
        'tmrMovIzquierda
        '
        Me.tmrMovIzquierda.Interval = 30
        '
        'PanelTactil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelBotonesTactil)
        Me.Name = "PanelTactil"
        Me.Size = New System.Drawing.Size(1409, 413)
        Me.panelBotonesTactil.ResumeLayout(False)
        Me.panelMovimiento.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelBotonesTactil As TableLayoutPanel
    Friend WithEvents lbl_SelMovimiento As Label
    Friend WithEvents lbl_SelColor As Label
    Friend WithEvents cmd_Der As Button
    Friend WithEvents cmd_Izq As Button
    Friend WithEvents panelMovimiento As Panel
    Friend WithEvents Panel_1 As TableLayoutPanel
    Friend WithEvents Panel_3 As TableLayoutPanel
    Friend WithEvents Panel_2 As TableLayoutPanel
    Friend WithEvents tmrMovDerecha As Timer
    Friend WithEvents tmrMovIzquierda As Timer
End Class
