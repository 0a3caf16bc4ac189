<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmObservacionesCaja
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmObservacionesCaja))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.frNueva = New System.Windows.Forms.Panel()
        Me.lblNomEmpleado = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNuevaObs = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmd_Salir = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelEmpleados = New PanelTactil.PanelTactil()
        Me.frInicio = New System.Windows.Forms.Panel()
        Me.frModObservacion = New System.Windows.Forms.Panel()
        Me.cmdAceptarMod = New System.Windows.Forms.Button()
        Me.cmdCancelarMod = New System.Windows.Forms.Button()
        Me.txtModObservacion = New System.Windows.Forms.TextBox()
        Me.lbObservaciones = New System.Windows.Forms.DataGridView()
        Me.Observacion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.empleado = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdSalir = New System.Windows.Forms.Button()
        Me.cmdNueva = New System.Windows.Forms.Button()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LocucionVoz1 = New LocucionVoz.LocucionVoz()
        Me.Panel1.SuspendLayout()
        Me.frNueva.SuspendLayout()
        Me.frInicio.SuspendLayout()
        Me.frModObservacion.SuspendLayout()
        CType(Me.lbObservaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LocucionVoz1)
        Me.Panel1.Controls.Add(Me.frNueva)
        Me.Panel1.Controls.Add(Me.frInicio)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(350, 724)
        Me.Panel1.TabIndex = 6
        '
        'frNueva
        '
        Me.frNueva.Controls.Add(Me.lblNomEmpleado)
        Me.frNueva.Controls.Add(Me.Label3)
        Me.frNueva.Controls.Add(Me.txtNuevaObs)
        Me.frNueva.Controls.Add(Me.Button1)
        Me.frNueva.Controls.Add(Me.cmd_Salir)
        Me.frNueva.Controls.Add(Me.Label1)
        Me.frNueva.Controls.Add(Me.panelEmpleados)
        Me.frNueva.Location = New System.Drawing.Point(5, 45)
        Me.frNueva.Name = "frNueva"
        Me.frNueva.Size = New System.Drawing.Size(340, 620)
        Me.frNueva.TabIndex = 116
        Me.frNueva.Visible = False
        '
        'lblNomEmpleado
        '
        Me.lblNomEmpleado.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomEmpleado.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblNomEmpleado.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblNomEmpleado.Location = New System.Drawing.Point(5, 3)
        Me.lblNomEmpleado.Name = "lblNomEmpleado"
        Me.lblNomEmpleado.Size = New System.Drawing.Size(200, 23)
        Me.lblNomEmpleado.TabIndex = 139
        Me.lblNomEmpleado.Tag = "-1"
        Me.lblNomEmpleado.Text = "Vaya Usted"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(5, 245)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 23)
        Me.Label3.TabIndex = 121
        Me.Label3.Text = "Nuevo Mensaje"
        '
        'txtNuevaObs
        '
        Me.txtNuevaObs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtNuevaObs.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNuevaObs.Location = New System.Drawing.Point(8, 271)
        Me.txtNuevaObs.MaxLength = 250
        Me.txtNuevaObs.Multiline = True
        Me.txtNuevaObs.Name = "txtNuevaObs"
        Me.txtNuevaObs.Size = New System.Drawing.Size(327, 291)
        Me.txtNuevaObs.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(122, 568)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(210, 39)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = " Aceptar"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmd_Salir
        '
        Me.cmd_Salir.BackColor = System.Drawing.Color.White
        Me.cmd_Salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_Salir.Image = CType(resources.GetObject("cmd_Salir.Image"), System.Drawing.Image)
        Me.cmd_Salir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_Salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd_Salir.Location = New System.Drawing.Point(8, 568)
        Me.cmd_Salir.Name = "cmd_Salir"
        Me.cmd_Salir.Size = New System.Drawing.Size(110, 39)
        Me.cmd_Salir.TabIndex = 1
        Me.cmd_Salir.Text = "Salir"
        Me.cmd_Salir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmd_Salir.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 23)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Usuarios que ven el mensaje"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelEmpleados
        '
        Me.panelEmpleados.BackColor = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorActivado = True
        Me.panelEmpleados.ColorFondoPanel = System.Drawing.SystemColors.Control
        Me.panelEmpleados.ColorVisible = True
        Me.panelEmpleados.FlechaDerVisible = True
        Me.panelEmpleados.FlechaIzqVisible = True
        Me.panelEmpleados.Location = New System.Drawing.Point(10, 55)
        Me.panelEmpleados.MovimientoActivado = True
        Me.panelEmpleados.MovimientoVisible = True
        Me.panelEmpleados.Name = "panelEmpleados"
        Me.panelEmpleados.NumColumnasPanelInterno = 4
        Me.panelEmpleados.NumFilasPanelInterno = 2
        Me.panelEmpleados.Size = New System.Drawing.Size(325, 190)
        Me.panelEmpleados.TabIndex = 119
        '
        'frInicio
        '
        Me.frInicio.Controls.Add(Me.frModObservacion)
        Me.frInicio.Controls.Add(Me.lbObservaciones)
        Me.frInicio.Controls.Add(Me.cmdSalir)
        Me.frInicio.Controls.Add(Me.cmdNueva)
        Me.frInicio.Controls.Add(Me.BotonAyuda1)
        Me.frInicio.Location = New System.Drawing.Point(5, 45)
        Me.frInicio.Name = "frInicio"
        Me.frInicio.Size = New System.Drawing.Size(340, 620)
        Me.frInicio.TabIndex = 110
        '
        'frModObservacion
        '
        Me.frModObservacion.Controls.Add(Me.cmdAceptarMod)
        Me.frModObservacion.Controls.Add(Me.cmdCancelarMod)
        Me.frModObservacion.Controls.Add(Me.txtModObservacion)
        Me.frModObservacion.Location = New System.Drawing.Point(10, 255)
        Me.frModObservacion.Name = "frModObservacion"
        Me.frModObservacion.Size = New System.Drawing.Size(320, 155)
        Me.frModObservacion.TabIndex = 3
        Me.frModObservacion.Visible = False
        '
        'cmdAceptarMod
        '
        Me.cmdAceptarMod.BackColor = System.Drawing.Color.White
        Me.cmdAceptarMod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptarMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAceptarMod.Image = CType(resources.GetObject("cmdAceptarMod.Image"), System.Drawing.Image)
        Me.cmdAceptarMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptarMod.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptarMod.Location = New System.Drawing.Point(194, 113)
        Me.cmdAceptarMod.Name = "cmdAceptarMod"
        Me.cmdAceptarMod.Size = New System.Drawing.Size(123, 37)
        Me.cmdAceptarMod.TabIndex = 3
        Me.cmdAceptarMod.Text = " Aceptar"
        Me.cmdAceptarMod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAceptarMod.UseVisualStyleBackColor = False
        '
        'cmdCancelarMod
        '
        Me.cmdCancelarMod.BackColor = System.Drawing.Color.White
        Me.cmdCancelarMod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelarMod.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarMod.Image = CType(resources.GetObject("cmdCancelarMod.Image"), System.Drawing.Image)
        Me.cmdCancelarMod.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelarMod.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelarMod.Location = New System.Drawing.Point(7, 113)
        Me.cmdCancelarMod.Name = "cmdCancelarMod"
        Me.cmdCancelarMod.Size = New System.Drawing.Size(178, 37)
        Me.cmdCancelarMod.TabIndex = 1
        Me.cmdCancelarMod.Text = "Cancelar"
        Me.cmdCancelarMod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancelarMod.UseVisualStyleBackColor = False
        '
        'txtModObservacion
        '
        Me.txtModObservacion.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtModObservacion.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtModObservacion.Location = New System.Drawing.Point(5, 5)
        Me.txtModObservacion.MaxLength = 500
        Me.txtModObservacion.Multiline = True
        Me.txtModObservacion.Name = "txtModObservacion"
        Me.txtModObservacion.Size = New System.Drawing.Size(310, 100)
        Me.txtModObservacion.TabIndex = 11
        '
        'lbObservaciones
        '
        Me.lbObservaciones.AllowUserToAddRows = False
        Me.lbObservaciones.AllowUserToDeleteRows = False
        Me.lbObservaciones.BackgroundColor = System.Drawing.Color.White
        Me.lbObservaciones.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbObservaciones.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.lbObservaciones.ColumnHeadersVisible = False
        Me.lbObservaciones.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Observacion, Me.empleado})
        Me.lbObservaciones.GridColor = System.Drawing.Color.WhiteSmoke
        Me.lbObservaciones.Location = New System.Drawing.Point(8, 45)
        Me.lbObservaciones.Name = "lbObservaciones"
        Me.lbObservaciones.ReadOnly = True
        Me.lbObservaciones.RowHeadersVisible = False
        Me.lbObservaciones.Size = New System.Drawing.Size(325, 506)
        Me.lbObservaciones.TabIndex = 1
        '
        'Observacion
        '
        Me.Observacion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Observacion.HeaderText = "Observacion"
        Me.Observacion.Name = "Observacion"
        Me.Observacion.ReadOnly = True
        '
        'empleado
        '
        Me.empleado.HeaderText = "empleado"
        Me.empleado.Name = "empleado"
        Me.empleado.ReadOnly = True
        Me.empleado.Visible = False
        '
        'cmdSalir
        '
        Me.cmdSalir.BackColor = System.Drawing.Color.White
        Me.cmdSalir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSalir.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSalir.Image = CType(resources.GetObject("cmdSalir.Image"), System.Drawing.Image)
        Me.cmdSalir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSalir.Location = New System.Drawing.Point(8, 568)
        Me.cmdSalir.Name = "cmdSalir"
        Me.cmdSalir.Size = New System.Drawing.Size(120, 48)
        Me.cmdSalir.TabIndex = 2
        Me.cmdSalir.Text = "Salir"
        Me.cmdSalir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSalir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSalir.UseVisualStyleBackColor = False
        '
        'cmdNueva
        '
        Me.cmdNueva.BackColor = System.Drawing.Color.White
        Me.cmdNueva.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNueva.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNueva.Image = CType(resources.GetObject("cmdNueva.Image"), System.Drawing.Image)
        Me.cmdNueva.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNueva.Location = New System.Drawing.Point(132, 568)
        Me.cmdNueva.Name = "cmdNueva"
        Me.cmdNueva.Size = New System.Drawing.Size(200, 48)
        Me.cmdNueva.TabIndex = 0
        Me.cmdNueva.Text = "Nueva"
        Me.cmdNueva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNueva.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdNueva.UseVisualStyleBackColor = False
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(291, 4)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(40, 38)
        Me.BotonAyuda1.TabIndex = 4
        Me.BotonAyuda1.WebAyuda = "https://sites.google.com/site/aplicacionvalma/manuales-de-aplicacion/caja/observa" & _
    "ciones-de-la-caja"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(0, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(348, 42)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "Observaciones de la Caja"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LocucionVoz1
        '
        Me.LocucionVoz1.AudiosBotonAyuda = ""
        Me.LocucionVoz1.AudiosNomPrograma = "frmObservacionesCaja"
        Me.LocucionVoz1.AudiosTipoProgramaAyuda = ""
        Me.LocucionVoz1.CambiarTextoBoton = ""
        Me.LocucionVoz1.IdAudio = "LocucionVoz-Caja"
        Me.LocucionVoz1.Location = New System.Drawing.Point(1, 1)
        Me.LocucionVoz1.Name = "LocucionVoz1"
        Me.LocucionVoz1.Size = New System.Drawing.Size(42, 42)
        Me.LocucionVoz1.TabIndex = 120
        '
        'frmObservacionesCaja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(17.0!, 34.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(350, 724)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmObservacionesCaja"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmObservacionesCaja"
        Me.Panel1.ResumeLayout(False)
        Me.frNueva.ResumeLayout(False)
        Me.frNueva.PerformLayout()
        Me.frInicio.ResumeLayout(False)
        Me.frModObservacion.ResumeLayout(False)
        Me.frModObservacion.PerformLayout()
        CType(Me.lbObservaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents frInicio As System.Windows.Forms.Panel
    Friend WithEvents cmdSalir As System.Windows.Forms.Button
    Friend WithEvents cmdNueva As System.Windows.Forms.Button
    Friend WithEvents lbObservaciones As System.Windows.Forms.DataGridView
    Friend WithEvents Observacion As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents empleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents frNueva As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents lblNomEmpleado As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNuevaObs As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents frModObservacion As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptarMod As System.Windows.Forms.Button
    Friend WithEvents cmdCancelarMod As System.Windows.Forms.Button
    Friend WithEvents txtModObservacion As System.Windows.Forms.TextBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
End Class
