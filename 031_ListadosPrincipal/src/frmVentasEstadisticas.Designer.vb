<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVentasEstadisticas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVentasEstadisticas))
        Me.tmrIdiomasNet = New System.Windows.Forms.Timer(Me.components)
        Me.tmrIdiomas = New System.Windows.Forms.Timer(Me.components)
        Me.fr_botones = New System.Windows.Forms.Panel()
        Me.BotonAyuda1 = New BotonAyuda.BotonAyuda()
        Me.LineaHorizontal1 = New LineaHorizontal.LineaHorizontal()
        Me.lblInfoNoDatos = New System.Windows.Forms.Label()
        Me.bt_salir = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Lb_titulo = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblBeneficios = New System.Windows.Forms.Button()
        Me.cmdBeneficios = New System.Windows.Forms.Button()
        Me.lblVentasxComensales = New System.Windows.Forms.Button()
        Me.cmdVentasxComensales = New System.Windows.Forms.Button()
        Me.lblProductosMasVendidos = New System.Windows.Forms.Button()
        Me.lblEmpleadoMes = New System.Windows.Forms.Button()
        Me.cmdEmpleadoMes = New System.Windows.Forms.Button()
        Me.cmdProductosMasVendidos = New System.Windows.Forms.Button()
        Me.lblReservasHora = New System.Windows.Forms.Button()
        Me.lblVentasMes = New System.Windows.Forms.Button()
        Me.lblCajaxDias = New System.Windows.Forms.Button()
        Me.lblGastosCaja = New System.Windows.Forms.Button()
        Me.lblGraficoVentasxEmpleados = New System.Windows.Forms.Button()
        Me.lblGraficoVentasxZonas = New System.Windows.Forms.Button()
        Me.lblRetiradasDiarias = New System.Windows.Forms.Button()
        Me.lblDsctoRealizados = New System.Windows.Forms.Button()
        Me.Estadisticas = New System.Windows.Forms.Label()
        Me.cmdRetiradasDiarias = New System.Windows.Forms.Button()
        Me.cmdGraficoVentasxZonas = New System.Windows.Forms.Button()
        Me.cmdCajaxDias = New System.Windows.Forms.Button()
        Me.cmdGastosCaja = New System.Windows.Forms.Button()
        Me.cmdDsctoRealizados = New System.Windows.Forms.Button()
        Me.cmdVentasMes = New System.Windows.Forms.Button()
        Me.cmdReservasHora = New System.Windows.Forms.Button()
        Me.cmdGraficoVentasxEmpleados = New System.Windows.Forms.Button()
        Me.lblOcupacionXHoras = New System.Windows.Forms.Button()
        Me.cmdOcupacionXHoras = New System.Windows.Forms.Button()
        Me.fr_botones.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrIdiomasNet
        '
        Me.tmrIdiomasNet.Interval = 5000
        '
        'tmrIdiomas
        '
        Me.tmrIdiomas.Interval = 5000
        '
        'fr_botones
        '
        Me.fr_botones.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.fr_botones.Controls.Add(Me.BotonAyuda1)
        Me.fr_botones.Controls.Add(Me.LineaHorizontal1)
        Me.fr_botones.Controls.Add(Me.lblInfoNoDatos)
        Me.fr_botones.Controls.Add(Me.bt_salir)
        Me.fr_botones.Controls.Add(Me.PictureBox4)
        Me.fr_botones.Controls.Add(Me.Lb_titulo)
        Me.fr_botones.Controls.Add(Me.Panel3)
        Me.fr_botones.Cursor = System.Windows.Forms.Cursors.Hand
        Me.fr_botones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fr_botones.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.fr_botones.Location = New System.Drawing.Point(0, 0)
        Me.fr_botones.Name = "fr_botones"
        Me.fr_botones.Size = New System.Drawing.Size(1008, 729)
        Me.fr_botones.TabIndex = 56
        '
        'BotonAyuda1
        '
        Me.BotonAyuda1.Location = New System.Drawing.Point(5, 660)
        Me.BotonAyuda1.Margin = New System.Windows.Forms.Padding(11, 6, 11, 6)
        Me.BotonAyuda1.Name = "BotonAyuda1"
        Me.BotonAyuda1.Size = New System.Drawing.Size(72, 60)
        Me.BotonAyuda1.TabIndex = 57
        Me.BotonAyuda1.WebAyuda = "www.ayudas.example/ayudas/listados.htm"
        '
        'LineaHorizontal1
        '
        Me.LineaHorizontal1.BackColor = System.Drawing.Color.Transparent
        Me.LineaHorizontal1.ColorLinea = System.Drawing.Color.WhiteSmoke
        Me.LineaHorizontal1.Location = New System.Drawing.Point(0, 70)
        Me.LineaHorizontal1.Margin = New System.Windows.Forms.Padding(6, 4, 6, 4)
        Me.LineaHorizontal1.Name = "LineaHorizontal1"
        Me.LineaHorizontal1.Size = New System.Drawing.Size(1024, 1)
        Me.LineaHorizontal1.TabIndex = 41
        '
        'lblInfoNoDatos
        '
        Me.lblInfoNoDatos.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfoNoDatos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblInfoNoDatos.Location = New System.Drawing.Point(58, 658)
        Me.lblInfoNoDatos.Name = "lblInfoNoDatos"
        Me.lblInfoNoDatos.Size = New System.Drawing.Size(812, 58)
        Me.lblInfoNoDatos.TabIndex = 40
        Me.lblInfoNoDatos.Text = "No hay datos para ser mostrados"
        Me.lblInfoNoDatos.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblInfoNoDatos.Visible = False
        '
        'bt_salir
        '
        Me.bt_salir.Cursor = System.Windows.Forms.Cursors.Hand
        Me.bt_salir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bt_salir.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.bt_salir.Image = CType(resources.GetObject("bt_salir.Image"), System.Drawing.Image)
        Me.bt_salir.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.bt_salir.Location = New System.Drawing.Point(877, 660)
        Me.bt_salir.Name = "bt_salir"
        Me.bt_salir.Size = New System.Drawing.Size(118, 60)
        Me.bt_salir.TabIndex = 33
        Me.bt_salir.Text = "Salir"
        Me.bt_salir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bt_salir.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox4.Location = New System.Drawing.Point(12, 17)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(53, 47)
        Me.PictureBox4.TabIndex = 24
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = "#"
        '
        'Lb_titulo
        '
        Me.Lb_titulo.AutoSize = True
        Me.Lb_titulo.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_titulo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Lb_titulo.Location = New System.Drawing.Point(64, 21)
        Me.Lb_titulo.Name = "Lb_titulo"
        Me.Lb_titulo.Size = New System.Drawing.Size(124, 29)
        Me.Lb_titulo.TabIndex = 22
        Me.Lb_titulo.Text = "Listados"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Location = New System.Drawing.Point(1, 71)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1007, 583)
        Me.Panel3.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblOcupacionXHoras)
        Me.GroupBox1.Controls.Add(Me.cmdOcupacionXHoras)
        Me.GroupBox1.Controls.Add(Me.lblBeneficios)
        Me.GroupBox1.Controls.Add(Me.cmdBeneficios)
        Me.GroupBox1.Controls.Add(Me.lblVentasxComensales)
        Me.GroupBox1.Controls.Add(Me.cmdVentasxComensales)
        Me.GroupBox1.Controls.Add(Me.lblProductosMasVendidos)
        Me.GroupBox1.Controls.Add(Me.lblEmpleadoMes)
        Me.GroupBox1.Controls.Add(Me.cmdEmpleadoMes)
        Me.GroupBox1.Controls.Add(Me.cmdProductosMasVendidos)
        Me.GroupBox1.Controls.Add(Me.lblReservasHora)
        Me.GroupBox1.Controls.Add(Me.lblVentasMes)
        Me.GroupBox1.Controls.Add(Me.lblCajaxDias)
        Me.GroupBox1.Controls.Add(Me.lblGastosCaja)
        Me.GroupBox1.Controls.Add(Me.lblGraficoVentasxEmpleados)
        Me.GroupBox1.Controls.Add(Me.lblGraficoVentasxZonas)
        Me.GroupBox1.Controls.Add(Me.lblRetiradasDiarias)
        Me.GroupBox1.Controls.Add(Me.lblDsctoRealizados)
        Me.GroupBox1.Controls.Add(Me.Estadisticas)
        Me.GroupBox1.Controls.Add(Me.cmdRetiradasDiarias)
        Me.GroupBox1.Controls.Add(Me.cmdGraficoVentasxZonas)
        Me.GroupBox1.Controls.Add(Me.cmdCajaxDias)
        Me.GroupBox1.Controls.Add(Me.cmdGastosCaja)
        Me.GroupBox1.Controls.Add(Me.cmdDsctoRealizados)
        Me.GroupBox1.Controls.Add(Me.cmdVentasMes)
        Me.GroupBox1.Controls.Add(Me.cmdReservasHora)
        Me.GroupBox1.Controls.Add(Me.cmdGraficoVentasxEmpleados)
        Me.GroupBox1.Location = New System.Drawing.Point(172, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(638, 573)
        Me.GroupBox1.TabIndex = 111
        Me.GroupBox1.TabStop = False
        '
        'lblBeneficios
        '
        Me.lblBeneficios.BackColor = System.Drawing.Color.Lime
        Me.lblBeneficios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBeneficios.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblBeneficios.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBeneficios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBeneficios.Location = New System.Drawing.Point(127, 490)
        Me.lblBeneficios.Name = "lblBeneficios"
        Me.lblBeneficios.Size = New System.Drawing.Size(36, 27)
        Me.lblBeneficios.TabIndex = 143
        Me.lblBeneficios.Text = "12"
        Me.lblBeneficios.UseVisualStyleBackColor = False
        '
        'cmdBeneficios
        '
        Me.cmdBeneficios.BackColor = System.Drawing.Color.Lime
        Me.cmdBeneficios.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdBeneficios.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBeneficios.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBeneficios.Location = New System.Drawing.Point(162, 490)
        Me.cmdBeneficios.Name = "cmdBeneficios"
        Me.cmdBeneficios.Size = New System.Drawing.Size(350, 27)
        Me.cmdBeneficios.TabIndex = 142
        Me.cmdBeneficios.Text = "Beneficios de Productos"
        Me.cmdBeneficios.UseVisualStyleBackColor = False
        '
        'lblVentasxComensales
        '
        Me.lblVentasxComensales.BackColor = System.Drawing.Color.Lime
        Me.lblVentasxComensales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVentasxComensales.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVentasxComensales.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVentasxComensales.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVentasxComensales.Location = New System.Drawing.Point(127, 450)
        Me.lblVentasxComensales.Name = "lblVentasxComensales"
        Me.lblVentasxComensales.Size = New System.Drawing.Size(36, 27)
        Me.lblVentasxComensales.TabIndex = 141
        Me.lblVentasxComensales.Text = "11"
        Me.lblVentasxComensales.UseVisualStyleBackColor = False
        '
        'cmdVentasxComensales
        '
        Me.cmdVentasxComensales.BackColor = System.Drawing.Color.Lime
        Me.cmdVentasxComensales.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasxComensales.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasxComensales.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVentasxComensales.Location = New System.Drawing.Point(162, 450)
        Me.cmdVentasxComensales.Name = "cmdVentasxComensales"
        Me.cmdVentasxComensales.Size = New System.Drawing.Size(350, 27)
        Me.cmdVentasxComensales.TabIndex = 140
        Me.cmdVentasxComensales.Text = "Estadísticas Ventas x Comensales"
        Me.cmdVentasxComensales.UseVisualStyleBackColor = False
        '
        'lblProductosMasVendidos
        '
        Me.lblProductosMasVendidos.BackColor = System.Drawing.Color.Lime
        Me.lblProductosMasVendidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductosMasVendidos.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblProductosMasVendidos.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProductosMasVendidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProductosMasVendidos.Location = New System.Drawing.Point(127, 371)
        Me.lblProductosMasVendidos.Name = "lblProductosMasVendidos"
        Me.lblProductosMasVendidos.Size = New System.Drawing.Size(36, 27)
        Me.lblProductosMasVendidos.TabIndex = 139
        Me.lblProductosMasVendidos.Text = "9"
        Me.lblProductosMasVendidos.UseVisualStyleBackColor = False
        '
        'lblEmpleadoMes
        '
        Me.lblEmpleadoMes.BackColor = System.Drawing.Color.Lime
        Me.lblEmpleadoMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblEmpleadoMes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblEmpleadoMes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEmpleadoMes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblEmpleadoMes.Location = New System.Drawing.Point(127, 410)
        Me.lblEmpleadoMes.Name = "lblEmpleadoMes"
        Me.lblEmpleadoMes.Size = New System.Drawing.Size(36, 27)
        Me.lblEmpleadoMes.TabIndex = 138
        Me.lblEmpleadoMes.Text = "10"
        Me.lblEmpleadoMes.UseVisualStyleBackColor = False
        '
        'cmdEmpleadoMes
        '
        Me.cmdEmpleadoMes.BackColor = System.Drawing.Color.Lime
        Me.cmdEmpleadoMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEmpleadoMes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmpleadoMes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEmpleadoMes.Location = New System.Drawing.Point(162, 410)
        Me.cmdEmpleadoMes.Name = "cmdEmpleadoMes"
        Me.cmdEmpleadoMes.Size = New System.Drawing.Size(350, 27)
        Me.cmdEmpleadoMes.TabIndex = 137
        Me.cmdEmpleadoMes.Text = "Empleado del Mes"
        Me.cmdEmpleadoMes.UseVisualStyleBackColor = False
        '
        'cmdProductosMasVendidos
        '
        Me.cmdProductosMasVendidos.BackColor = System.Drawing.Color.Lime
        Me.cmdProductosMasVendidos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdProductosMasVendidos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProductosMasVendidos.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProductosMasVendidos.Location = New System.Drawing.Point(162, 371)
        Me.cmdProductosMasVendidos.Name = "cmdProductosMasVendidos"
        Me.cmdProductosMasVendidos.Size = New System.Drawing.Size(350, 27)
        Me.cmdProductosMasVendidos.TabIndex = 136
        Me.cmdProductosMasVendidos.Text = "Productos Vendidos"
        Me.cmdProductosMasVendidos.UseVisualStyleBackColor = False
        '
        'lblReservasHora
        '
        Me.lblReservasHora.BackColor = System.Drawing.Color.Lime
        Me.lblReservasHora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReservasHora.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblReservasHora.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblReservasHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblReservasHora.Location = New System.Drawing.Point(127, 332)
        Me.lblReservasHora.Name = "lblReservasHora"
        Me.lblReservasHora.Size = New System.Drawing.Size(36, 27)
        Me.lblReservasHora.TabIndex = 135
        Me.lblReservasHora.Text = "8"
        Me.lblReservasHora.UseVisualStyleBackColor = False
        '
        'lblVentasMes
        '
        Me.lblVentasMes.BackColor = System.Drawing.Color.Lime
        Me.lblVentasMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblVentasMes.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblVentasMes.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblVentasMes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVentasMes.Location = New System.Drawing.Point(127, 293)
        Me.lblVentasMes.Name = "lblVentasMes"
        Me.lblVentasMes.Size = New System.Drawing.Size(36, 27)
        Me.lblVentasMes.TabIndex = 134
        Me.lblVentasMes.Text = "7"
        Me.lblVentasMes.UseVisualStyleBackColor = False
        '
        'lblCajaxDias
        '
        Me.lblCajaxDias.BackColor = System.Drawing.Color.Lime
        Me.lblCajaxDias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCajaxDias.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblCajaxDias.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCajaxDias.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCajaxDias.Location = New System.Drawing.Point(127, 254)
        Me.lblCajaxDias.Name = "lblCajaxDias"
        Me.lblCajaxDias.Size = New System.Drawing.Size(36, 27)
        Me.lblCajaxDias.TabIndex = 133
        Me.lblCajaxDias.Text = "6"
        Me.lblCajaxDias.UseVisualStyleBackColor = False
        '
        'lblGastosCaja
        '
        Me.lblGastosCaja.BackColor = System.Drawing.Color.Lime
        Me.lblGastosCaja.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGastosCaja.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblGastosCaja.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGastosCaja.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGastosCaja.Location = New System.Drawing.Point(127, 216)
        Me.lblGastosCaja.Name = "lblGastosCaja"
        Me.lblGastosCaja.Size = New System.Drawing.Size(36, 27)
        Me.lblGastosCaja.TabIndex = 132
        Me.lblGastosCaja.Text = "5"
        Me.lblGastosCaja.UseVisualStyleBackColor = False
        '
        'lblGraficoVentasxEmpleados
        '
        Me.lblGraficoVentasxEmpleados.BackColor = System.Drawing.Color.Lime
        Me.lblGraficoVentasxEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGraficoVentasxEmpleados.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblGraficoVentasxEmpleados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGraficoVentasxEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGraficoVentasxEmpleados.Location = New System.Drawing.Point(127, 177)
        Me.lblGraficoVentasxEmpleados.Name = "lblGraficoVentasxEmpleados"
        Me.lblGraficoVentasxEmpleados.Size = New System.Drawing.Size(36, 27)
        Me.lblGraficoVentasxEmpleados.TabIndex = 131
        Me.lblGraficoVentasxEmpleados.Text = "4"
        Me.lblGraficoVentasxEmpleados.UseVisualStyleBackColor = False
        '
        'lblGraficoVentasxZonas
        '
        Me.lblGraficoVentasxZonas.BackColor = System.Drawing.Color.Lime
        Me.lblGraficoVentasxZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGraficoVentasxZonas.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblGraficoVentasxZonas.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGraficoVentasxZonas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblGraficoVentasxZonas.Location = New System.Drawing.Point(127, 139)
        Me.lblGraficoVentasxZonas.Name = "lblGraficoVentasxZonas"
        Me.lblGraficoVentasxZonas.Size = New System.Drawing.Size(36, 27)
        Me.lblGraficoVentasxZonas.TabIndex = 130
        Me.lblGraficoVentasxZonas.Text = "3"
        Me.lblGraficoVentasxZonas.UseVisualStyleBackColor = False
        '
        'lblRetiradasDiarias
        '
        Me.lblRetiradasDiarias.BackColor = System.Drawing.Color.Lime
        Me.lblRetiradasDiarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRetiradasDiarias.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblRetiradasDiarias.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRetiradasDiarias.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblRetiradasDiarias.Location = New System.Drawing.Point(127, 101)
        Me.lblRetiradasDiarias.Name = "lblRetiradasDiarias"
        Me.lblRetiradasDiarias.Size = New System.Drawing.Size(36, 27)
        Me.lblRetiradasDiarias.TabIndex = 129
        Me.lblRetiradasDiarias.Text = "2"
        Me.lblRetiradasDiarias.UseVisualStyleBackColor = False
        '
        'lblDsctoRealizados
        '
        Me.lblDsctoRealizados.BackColor = System.Drawing.Color.Lime
        Me.lblDsctoRealizados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDsctoRealizados.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblDsctoRealizados.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDsctoRealizados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDsctoRealizados.Location = New System.Drawing.Point(127, 63)
        Me.lblDsctoRealizados.Name = "lblDsctoRealizados"
        Me.lblDsctoRealizados.Size = New System.Drawing.Size(36, 27)
        Me.lblDsctoRealizados.TabIndex = 128
        Me.lblDsctoRealizados.Text = "1"
        Me.lblDsctoRealizados.UseVisualStyleBackColor = False
        '
        'Estadisticas
        '
        Me.Estadisticas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Estadisticas.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Estadisticas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Estadisticas.Location = New System.Drawing.Point(5, 14)
        Me.Estadisticas.Name = "Estadisticas"
        Me.Estadisticas.Size = New System.Drawing.Size(630, 16)
        Me.Estadisticas.TabIndex = 127
        Me.Estadisticas.Text = "Listados de Estadísticas y Gráficos"
        Me.Estadisticas.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdRetiradasDiarias
        '
        Me.cmdRetiradasDiarias.BackColor = System.Drawing.Color.Lime
        Me.cmdRetiradasDiarias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRetiradasDiarias.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRetiradasDiarias.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRetiradasDiarias.Location = New System.Drawing.Point(162, 101)
        Me.cmdRetiradasDiarias.Name = "cmdRetiradasDiarias"
        Me.cmdRetiradasDiarias.Size = New System.Drawing.Size(350, 27)
        Me.cmdRetiradasDiarias.TabIndex = 126
        Me.cmdRetiradasDiarias.Text = "Total Diario de Retiradas"
        Me.cmdRetiradasDiarias.UseVisualStyleBackColor = False
        '
        'cmdGraficoVentasxZonas
        '
        Me.cmdGraficoVentasxZonas.BackColor = System.Drawing.Color.Lime
        Me.cmdGraficoVentasxZonas.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGraficoVentasxZonas.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGraficoVentasxZonas.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGraficoVentasxZonas.Location = New System.Drawing.Point(162, 139)
        Me.cmdGraficoVentasxZonas.Name = "cmdGraficoVentasxZonas"
        Me.cmdGraficoVentasxZonas.Size = New System.Drawing.Size(350, 27)
        Me.cmdGraficoVentasxZonas.TabIndex = 125
        Me.cmdGraficoVentasxZonas.Text = "Ventas x Zonas"
        Me.cmdGraficoVentasxZonas.UseVisualStyleBackColor = False
        '
        'cmdCajaxDias
        '
        Me.cmdCajaxDias.BackColor = System.Drawing.Color.Lime
        Me.cmdCajaxDias.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCajaxDias.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCajaxDias.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCajaxDias.Location = New System.Drawing.Point(162, 254)
        Me.cmdCajaxDias.Name = "cmdCajaxDias"
        Me.cmdCajaxDias.Size = New System.Drawing.Size(350, 27)
        Me.cmdCajaxDias.TabIndex = 124
        Me.cmdCajaxDias.Text = "Caja Total x Dias"
        Me.cmdCajaxDias.UseVisualStyleBackColor = False
        '
        'cmdGastosCaja
        '
        Me.cmdGastosCaja.BackColor = System.Drawing.Color.Lime
        Me.cmdGastosCaja.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGastosCaja.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGastosCaja.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGastosCaja.Location = New System.Drawing.Point(162, 216)
        Me.cmdGastosCaja.Name = "cmdGastosCaja"
        Me.cmdGastosCaja.Size = New System.Drawing.Size(350, 27)
        Me.cmdGastosCaja.TabIndex = 123
        Me.cmdGastosCaja.Text = "Gastos de Caja"
        Me.cmdGastosCaja.UseVisualStyleBackColor = False
        '
        'cmdDsctoRealizados
        '
        Me.cmdDsctoRealizados.BackColor = System.Drawing.Color.Lime
        Me.cmdDsctoRealizados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDsctoRealizados.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDsctoRealizados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDsctoRealizados.Location = New System.Drawing.Point(162, 63)
        Me.cmdDsctoRealizados.Name = "cmdDsctoRealizados"
        Me.cmdDsctoRealizados.Size = New System.Drawing.Size(350, 27)
        Me.cmdDsctoRealizados.TabIndex = 122
        Me.cmdDsctoRealizados.Text = "Descuentos Realizados"
        Me.cmdDsctoRealizados.UseVisualStyleBackColor = False
        '
        'cmdVentasMes
        '
        Me.cmdVentasMes.BackColor = System.Drawing.Color.Lime
        Me.cmdVentasMes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdVentasMes.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVentasMes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdVentasMes.Location = New System.Drawing.Point(162, 293)
        Me.cmdVentasMes.Name = "cmdVentasMes"
        Me.cmdVentasMes.Size = New System.Drawing.Size(350, 27)
        Me.cmdVentasMes.TabIndex = 121
        Me.cmdVentasMes.Text = "Ventas en el mes (Acumulado x Horas)"
        Me.cmdVentasMes.UseVisualStyleBackColor = False
        '
        'cmdReservasHora
        '
        Me.cmdReservasHora.BackColor = System.Drawing.Color.Lime
        Me.cmdReservasHora.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdReservasHora.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReservasHora.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdReservasHora.Location = New System.Drawing.Point(162, 332)
        Me.cmdReservasHora.Name = "cmdReservasHora"
        Me.cmdReservasHora.Size = New System.Drawing.Size(350, 27)
        Me.cmdReservasHora.TabIndex = 120
        Me.cmdReservasHora.Text = "Reservas Hora/Dia /Mes"
        Me.cmdReservasHora.UseVisualStyleBackColor = False
        '
        'cmdGraficoVentasxEmpleados
        '
        Me.cmdGraficoVentasxEmpleados.BackColor = System.Drawing.Color.Lime
        Me.cmdGraficoVentasxEmpleados.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGraficoVentasxEmpleados.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGraficoVentasxEmpleados.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdGraficoVentasxEmpleados.Location = New System.Drawing.Point(162, 177)
        Me.cmdGraficoVentasxEmpleados.Name = "cmdGraficoVentasxEmpleados"
        Me.cmdGraficoVentasxEmpleados.Size = New System.Drawing.Size(350, 27)
        Me.cmdGraficoVentasxEmpleados.TabIndex = 119
        Me.cmdGraficoVentasxEmpleados.Text = "Ventas x Empleados"
        Me.cmdGraficoVentasxEmpleados.UseVisualStyleBackColor = False
        '
        'lblOcupacionXHoras
        '
        Me.lblOcupacionXHoras.BackColor = System.Drawing.Color.Lime
        Me.lblOcupacionXHoras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOcupacionXHoras.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblOcupacionXHoras.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOcupacionXHoras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblOcupacionXHoras.Location = New System.Drawing.Point(127, 530)
        Me.lblOcupacionXHoras.Name = "lblOcupacionXHoras"
        Me.lblOcupacionXHoras.Size = New System.Drawing.Size(36, 27)
        Me.lblOcupacionXHoras.TabIndex = 145
        Me.lblOcupacionXHoras.Text = "13"
        Me.lblOcupacionXHoras.UseVisualStyleBackColor = False
        '
        'cmdOcupacionXHoras
        '
        Me.cmdOcupacionXHoras.BackColor = System.Drawing.Color.Lime
        Me.cmdOcupacionXHoras.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOcupacionXHoras.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOcupacionXHoras.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOcupacionXHoras.Location = New System.Drawing.Point(162, 530)
        Me.cmdOcupacionXHoras.Name = "cmdOcupacionXHoras"
        Me.cmdOcupacionXHoras.Size = New System.Drawing.Size(350, 27)
        Me.cmdOcupacionXHoras.TabIndex = 144
        Me.cmdOcupacionXHoras.Text = "Ocupación Por Horas"
        Me.cmdOcupacionXHoras.UseVisualStyleBackColor = False
        '
        'frmVentasEstadisticas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.fr_botones)
        Me.Name = "frmVentasEstadisticas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmVentasEstadisticas"
        Me.fr_botones.ResumeLayout(False)
        Me.fr_botones.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrIdiomasNet As System.Windows.Forms.Timer
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents LineaHorizontal1 As LineaHorizontal.LineaHorizontal
    Friend WithEvents lblInfoNoDatos As Label
    Friend WithEvents bt_salir As Button
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Lb_titulo As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblReservasHora As Button
    Friend WithEvents lblVentasMes As Button
    Friend WithEvents lblCajaxDias As Button
    Friend WithEvents lblGastosCaja As Button
    Friend WithEvents lblGraficoVentasxEmpleados As Button
    Friend WithEvents lblGraficoVentasxZonas As Button
    Friend WithEvents lblRetiradasDiarias As Button
    Friend WithEvents lblDsctoRealizados As Button
    Friend WithEvents Estadisticas As Label
    Friend WithEvents cmdRetiradasDiarias As Button
    Friend WithEvents cmdGraficoVentasxZonas As Button
    Friend WithEvents cmdCajaxDias As Button
    Friend WithEvents cmdGastosCaja As Button
    Friend WithEvents cmdDsctoRealizados As Button
    Friend WithEvents cmdVentasMes As Button
    Friend WithEvents cmdReservasHora As Button
    Friend WithEvents cmdGraficoVentasxEmpleados As Button
    Friend WithEvents lblProductosMasVendidos As Button
    Friend WithEvents lblEmpleadoMes As Button
    Friend WithEvents cmdEmpleadoMes As Button
    Friend WithEvents cmdProductosMasVendidos As Button
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents lblVentasxComensales As Button
    Friend WithEvents cmdVentasxComensales As Button
    Friend WithEvents lblBeneficios As Button
    Friend WithEvents cmdBeneficios As Button
    Friend WithEvents lblOcupacionXHoras As Button
    Friend WithEvents cmdOcupacionXHoras As Button
End Class
