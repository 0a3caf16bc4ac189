<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCombrobarDiferenciasFactura
    Inherits System.Windows.Forms.Form

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gridDetalles = New System.Windows.Forms.DataGridView()
        Me.NumFactura = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fecha = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Neto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.neto_cab = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Impuesto_cab = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Total_Cab = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.gridDetalles)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1008, 729)
        Me.Panel1.TabIndex = 0
        '
        'gridDetalles
        '
        Me.gridDetalles.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDetalles.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.NumFactura, Me.fecha, Me.Neto, Me.Impuesto, Me.Total, Me.neto_cab, Me.Impuesto_cab, Me.Total_Cab})
        Me.gridDetalles.Location = New System.Drawing.Point(63, 69)
        Me.gridDetalles.Name = "gridDetalles"
        Me.gridDetalles.Size = New System.Drawing.Size(892, 527)
        Me.gridDetalles.TabIndex = 0
        '
        'NumFactura
        '
        Me.NumFactura.HeaderText = "Factura"
        Me.NumFactura.Name = "NumFactura"
        '
        'fecha
        '
        Me.fecha.HeaderText = "fecha"
        Me.fecha.Name = "fecha"
        '
        'Neto
        '
        Me.Neto.HeaderText = "Neto"
        Me.Neto.Name = "Neto"
        '
        'Impuesto
        '
        Me.Impuesto.HeaderText = "Impuesto"
        Me.Impuesto.Name = "Impuesto"
        '
        'Total
        '
        Me.Total.HeaderText = "Total"
        Me.Total.Name = "Total"
        '
        'neto_cab
        '
        Me.neto_cab.HeaderText = "netoCab"
        Me.neto_cab.Name = "neto_cab"
        '
        'Impuesto_cab
        '
        Me.Impuesto_cab.HeaderText = "impuestoCab"
        Me.Impuesto_cab.Name = "Impuesto_cab"
        '
        'Total_Cab
        '
        Me.Total_Cab.HeaderText = "TotalCab"
        Me.Total_Cab.Name = "Total_Cab"
        '
        'frmCombrobarDiferenciasFactura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmCombrobarDiferenciasFactura"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "frmCombrobarDiferenciasFactura"
        Me.Panel1.ResumeLayout(False)
        CType(Me.gridDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents gridDetalles As DataGridView
    Friend WithEvents NumFactura As DataGridViewTextBoxColumn
    Friend WithEvents fecha As DataGridViewTextBoxColumn
    Friend WithEvents Neto As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto As DataGridViewTextBoxColumn
    Friend WithEvents Total As DataGridViewTextBoxColumn
    Friend WithEvents neto_cab As DataGridViewTextBoxColumn
    Friend WithEvents Impuesto_cab As DataGridViewTextBoxColumn
    Friend WithEvents Total_Cab As DataGridViewTextBoxColumn
End Class
