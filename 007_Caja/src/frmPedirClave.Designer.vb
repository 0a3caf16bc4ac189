<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPedirClave
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPedirClave))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frEmpleados = New System.Windows.Forms.Panel()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.lblEmpSeleccionado = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtClaveEmpleado = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.frDirector = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtClave = New System.Windows.Forms.TextBox()
        Me.lblHora = New System.Windows.Forms.Label()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.frEmpleados.SuspendLayout()
        Me.frDirector.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.frEmpleados)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.frDirector)
        Me.Panel1.Controls.Add(Me.cmd_Salir)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(285, 241)
        Me.Panel1.TabIndex = 0
        '
        'frEmpleados
        '
        Me.frEmpleados.Controls.Add(Me.panelEmpleados)
        Me.frEmpleados.Controls.Add(Me.lblEmpSeleccionado)
        Me.frEmpleados.Controls.Add(Me.Label3)
        Me.frEmpleados.Controls.Add(Me.txtClaveEmpleado)
        Me.frEmpleados.Controls.Add(Me.Label6)
        Me.frEmpleados.Location = New System.Drawing.Point(0, 0)
        Me.frEmpleados.Name = "frEmpleados"
        Me.frEmpleados.Size = New System.Drawing.Size(285, 241)
        Me.frEmpleados.TabIndex = 14
        Me.frEmpleados.Visible = False
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(3, 9)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 1
        Me.panelEmpleados.NumFilasPanelInterno = 4
        Me.panelEmpleados.Size = New System.Drawing.Size(169, 219)
        Me.panelEmpleados.TabIndex = 0
        '
        'lblEmpSeleccionado
        '
        Me.lblEmpSeleccionado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmpSeleccionado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblEmpSeleccionado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmpSeleccionado.Location = New System.Drawing.Point(178, 37)
        Me.lblEmpSeleccionado.Name = "lblEmpSeleccionado"
        Me.lblEmpSeleccionado.Size = New System.Drawing.Size(102, 65)
        Me.lblEmpSeleccionado.TabIndex = 2
        Me.lblEmpSeleccionado.Text = "DI - Apellidos"
        Me.lblEmpSeleccionado.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(178, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 36)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Clave:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtClaveEmpleado
        '
        Me.txtClaveEmpleado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClaveEmpleado.Location = New System.Drawing.Point(178, 150)
        Me.txtClaveEmpleado.Name = "txtClaveEmpleado"
        Me.txtClaveEmpleado.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveEmpleado.Size = New System.Drawing.Size(105, 38)
        Me.txtClaveEmpleado.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(178, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 31)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "BLOQUEADO"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(105, 67)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(159, 57)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "OK"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frDirector
        '
        Me.frDirector.Controls.Add(Me.Label2)
        Me.frDirector.Controls.Add(Me.Label1)
        Me.frDirector.Controls.Add(Me.Label13)
        Me.frDirector.Controls.Add(Me.txtClave)
        Me.frDirector.Controls.Add(Me.lblHora)
        Me.frDirector.Location = New System.Drawing.Point(2, 2)
        Me.frDirector.Name = "frDirector"
        Me.frDirector.Size = New System.Drawing.Size(283, 239)
        Me.frDirector.TabIndex = 5
        Me.frDirector.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(178, 99)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 26)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Clave:"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(178, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 31)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "DESBLOQ"
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.Label13.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(178, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 33)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "TECLADO"
        '
        'txtClave
        '
        Me.txtClave.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtClave.Location = New System.Drawing.Point(178, 127)
        Me.txtClave.Name = "txtClave"
        Me.txtClave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClave.Size = New System.Drawing.Size(105, 38)
        Me.txtClave.TabIndex = 5
        '
        'lblHora
        '
        Me.lblHora.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold)
        Me.lblHora.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHora.Location = New System.Drawing.Point(178, 69)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(102, 30)
        Me.lblHora.TabIndex = 3
        Me.lblHora.Text = "DIRECTOR"
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(106, 130)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(159, 57)
        Me.cmd_Salir.TabIndex = 0
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'frmPedirClave
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 241)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPedirClave"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmPedirClave"
        Me.Panel1.ResumeLayout(False)
        Me.frEmpleados.ResumeLayout(False)
        Me.frEmpleados.PerformLayout()
        Me.frDirector.ResumeLayout(False)
        Me.frDirector.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents frDirector As Panel
    Friend WithEvents txtClave As TextBox
    Friend WithEvents lblHora As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents frEmpleados As Panel
    Friend WithEvents Label3 As Label
    Friend WithEvents txtClaveEmpleado As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents lblEmpSeleccionado As Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
End Class
