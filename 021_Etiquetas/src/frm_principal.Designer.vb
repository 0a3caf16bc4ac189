<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_principal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_principal))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.tmrMovBoton = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.fr_horizontal = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.frOpcion = New System.Windows.Forms.Panel()
        Me.cmdNuevo = New System.Windows.Forms.Button()
        Me.cmdVer = New System.Windows.Forms.Button()
        Me.lb_titulolistaetiquetas = New System.Windows.Forms.Label()
        Me.grid_etiquetas = New System.Windows.Forms.DataGridView()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.bt_generar = New System.Windows.Forms.Button()
        Me.bt_diseno = New System.Windows.Forms.Button()
        Me.Codigo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TipoEtiqueta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VerDiseno = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Eliminar = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.frOpcion.SuspendLayout()
        CType(Me.grid_etiquetas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.lblTitulo)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1024, 79)
        Me.Panel1.TabIndex = 35
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(67, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'lblTitulo
        '
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblTitulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTitulo.Location = New System.Drawing.Point(84, 22)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(129, 29)
        Me.lblTitulo.TabIndex = 8
        Me.lblTitulo.Text = "Etiquetas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrMovBoton
        '
        Me.tmrMovBoton.Interval = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BotonAyuda1)
        Me.Panel2.Controls.Add(Me.fr_horizontal)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.frOpcion)
        Me.Panel2.Controls.Add(Me.lb_titulolistaetiquetas)
        Me.Panel2.Controls.Add(Me.grid_etiquetas)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.bt_generar)
        Me.Panel2.Controls.Add(Me.bt_diseno)
        Me.Panel2.Location = New System.Drawing.Point(0, 79)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1024, 692)
        Me.Panel2.TabIndex = 54
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(25, 594)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(125, 63)
        Me.BotonAyuda1.TabIndex = 62
        Me.BotonAyuda1.WebAyuda = "https://ayuda.example/hc/es/articles/360001868213-Gestionar-etiquetas"
        '
        'fr_horizontal
        '
        Me.fr_horizontal.BackColor = System.Drawing.SystemColors.Highlight
        Me.fr_horizontal.Location = New System.Drawing.Point(0, 0)
        Me.fr_horizontal.Name = "fr_horizontal"
        Me.fr_horizontal.Size = New System.Drawing.Size(1024, 1)
        Me.fr_horizontal.TabIndex = 61
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(21, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(983, 29)
        Me.Label1.TabIndex = 60
        Me.Label1.Text = "DISEÑO DE ETIQUETAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frOpcion
        '
        Me.frOpcion.Controls.Add(Me.cmdNuevo)
        Me.frOpcion.Controls.Add(Me.cmdVer)
        Me.frOpcion.Location = New System.Drawing.Point(418, 170)
        Me.frOpcion.Name = "frOpcion"
        Me.frOpcion.Size = New System.Drawing.Size(265, 105)
        Me.frOpcion.TabIndex = 59
        Me.frOpcion.Visible = False
        '
        'cmdNuevo
        '
        Me.cmdNuevo.BackColor = System.Drawing.Color.White
        Me.cmdNuevo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNuevo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdNuevo.Image = CType(resources.GetObject("cmdNuevo.Image"), System.Drawing.Image)
        Me.cmdNuevo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNuevo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNuevo.Location = New System.Drawing.Point(0, 54)
        Me.cmdNuevo.Name = "cmdNuevo"
        Me.cmdNuevo.Size = New System.Drawing.Size(262, 50)
        Me.cmdNuevo.TabIndex = 17
        Me.cmdNuevo.Text = "Duplicar o Borrar"
        Me.cmdNuevo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNuevo.UseVisualStyleBackColor = False
        '
        'cmdVer
        '
        Me.cmdVer.BackColor = System.Drawing.Color.White
        Me.cmdVer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.cmdVer.Image = CType(resources.GetObject("cmdVer.Image"), System.Drawing.Image)
        Me.cmdVer.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVer.Location = New System.Drawing.Point(0, 2)
        Me.cmdVer.Name = "cmdVer"
        Me.cmdVer.Size = New System.Drawing.Size(262, 50)
        Me.cmdVer.TabIndex = 16
        Me.cmdVer.Text = "Editar etiqueta"
        Me.cmdVer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVer.UseVisualStyleBackColor = False
        '
        'lb_titulolistaetiquetas
        '
        Me.lb_titulolistaetiquetas.AutoSize = True
        Me.lb_titulolistaetiquetas.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_titulolistaetiquetas.Location = New System.Drawing.Point(608, 94)
        Me.lb_titulolistaetiquetas.Name = "lb_titulolistaetiquetas"
        Me.lb_titulolistaetiquetas.Size = New System.Drawing.Size(259, 18)
        Me.lb_titulolistaetiquetas.TabIndex = 58
        Me.lb_titulolistaetiquetas.Text = "Listado de etiquetas guardadas:"
        '
        'grid_etiquetas
        '
        Me.grid_etiquetas.AllowUserToAddRows = False
        Me.grid_etiquetas.AllowUserToDeleteRows = False
        Me.grid_etiquetas.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.grid_etiquetas.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grid_etiquetas.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.grid_etiquetas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grid_etiquetas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codigo, Me.Nombre, Me.TipoEtiqueta, Me.Fecha, Me.VerDiseno, Me.Eliminar})
        Me.grid_etiquetas.EnableHeadersVisualStyles = False
        Me.grid_etiquetas.GridColor = System.Drawing.Color.WhiteSmoke
        Me.grid_etiquetas.Location = New System.Drawing.Point(513, 124)
        Me.grid_etiquetas.Name = "grid_etiquetas"
        Me.grid_etiquetas.ReadOnly = True
        Me.grid_etiquetas.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grid_etiquetas.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grid_etiquetas.RowHeadersVisible = False
        Me.grid_etiquetas.ShowRowErrors = False
        Me.grid_etiquetas.Size = New System.Drawing.Size(432, 431)
        Me.grid_etiquetas.TabIndex = 57
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(513, 594)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(432, 63)
        Me.Button3.TabIndex = 56
        Me.Button3.Text = "Volver"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'bt_generar
        '
        Me.bt_generar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_generar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_generar.Image = CType(resources.GetObject("bt_generar.Image"), System.Drawing.Image)
        Me.bt_generar.Location = New System.Drawing.Point(49, 357)
        Me.bt_generar.Name = "bt_generar"
        Me.bt_generar.Size = New System.Drawing.Size(363, 105)
        Me.bt_generar.TabIndex = 55
        Me.bt_generar.Text = "Generar etiquetas"
        Me.bt_generar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_generar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_generar.UseVisualStyleBackColor = True
        '
        'bt_diseno
        '
        Me.bt_diseno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_diseno.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt_diseno.Image = CType(resources.GetObject("bt_diseno.Image"), System.Drawing.Image)
        Me.bt_diseno.Location = New System.Drawing.Point(49, 169)
        Me.bt_diseno.Name = "bt_diseno"
        Me.bt_diseno.Size = New System.Drawing.Size(363, 105)
        Me.bt_diseno.TabIndex = 54
        Me.bt_diseno.Text = "Crear nueva etiqueta"
        Me.bt_diseno.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bt_diseno.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_diseno.UseVisualStyleBackColor = True
        '
        'Codigo
        '
        Me.Codigo.HeaderText = "Codigo"
        Me.Codigo.Name = "Codigo"
        Me.Codigo.ReadOnly = True
        Me.Codigo.Visible = False
        '
        'Nombre
        '
        Me.Nombre.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Nombre.FillWeight = 50.0!
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        '
        'TipoEtiqueta
        '
        Me.TipoEtiqueta.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TipoEtiqueta.FillWeight = 20.0!
        Me.TipoEtiqueta.HeaderText = "Tipo Etiqueta"
        Me.TipoEtiqueta.Name = "TipoEtiqueta"
        Me.TipoEtiqueta.ReadOnly = True
        '
        'Fecha
        '
        Me.Fecha.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Fecha.FillWeight = 20.0!
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.Name = "Fecha"
        Me.Fecha.ReadOnly = True
        '
        'VerDiseno
        '
        Me.VerDiseno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.VerDiseno.HeaderText = "Diseño"
        Me.VerDiseno.Image = CType(resources.GetObject("VerDiseno.Image"), System.Drawing.Image)
        Me.VerDiseno.Name = "VerDiseno"
        Me.VerDiseno.ReadOnly = True
        Me.VerDiseno.Width = 58
        '
        'Eliminar
        '
        Me.Eliminar.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Eliminar.HeaderText = "Eliminar"
        Me.Eliminar.Image = CType(resources.GetObject("Eliminar.Image"), System.Drawing.Image)
        Me.Eliminar.Name = "Eliminar"
        Me.Eliminar.ReadOnly = True
        Me.Eliminar.Width = 48
        '
        'frm_principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frm_principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Generar etiquetas"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.frOpcion.ResumeLayout(False)
        CType(Me.grid_etiquetas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents tmrMovBoton As System.Windows.Forms.Timer
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents frOpcion As System.Windows.Forms.Panel
    Friend WithEvents cmdNuevo As System.Windows.Forms.Button
    Friend WithEvents cmdVer As System.Windows.Forms.Button
    Friend WithEvents lb_titulolistaetiquetas As System.Windows.Forms.Label
    Friend WithEvents grid_etiquetas As System.Windows.Forms.DataGridView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents bt_generar As System.Windows.Forms.Button
    Friend WithEvents bt_diseno As System.Windows.Forms.Button
    Friend WithEvents fr_horizontal As System.Windows.Forms.Panel
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoEtiqueta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VerDiseno As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Eliminar As System.Windows.Forms.DataGridViewImageColumn
End Class
