Imports Reporting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGrafico_Nube
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.InformesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.InformesDataSet = New Graficos.InformesDataSet()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.InformesTableAdapter = New Graficos.InformesDataSetTableAdapters.InformesTableAdapter()
        CType(Me.InformesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InformesDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'InformesBindingSource
        '
        Me.InformesBindingSource.DataMember = StringTable.GetString(45877)
        Me.InformesBindingSource.DataSource = Me.InformesDataSet
        '
        'InformesDataSet
        '
        Me.InformesDataSet.DataSetName = StringTable.GetString(45894)
        Me.InformesDataSet.SchemaSerializationMode = CType(NumberTable.GetInt32(8772), System.Data.SchemaSerializationMode)
        '
        'ReportViewer1
        '
        Me.ReportViewer1.Dock = CType(NumberTable.GetInt32(8776), System.Windows.Forms.DockStyle)
        ReportDataSource1.Name = "Informe"
        ReportDataSource1.Value = Me.InformesBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = StringTable.GetString(45942)
        Me.ReportViewer1.Location = New System.Drawing.Point(NumberTable.GetInt32(8780), NumberTable.GetInt32(8784))
        Me.ReportViewer1.Name = StringTable.GetString(45985)
        Me.ReportViewer1.Size = New System.Drawing.Size(NumberTable.GetInt32(8788), NumberTable.GetInt32(8792))
        Me.ReportViewer1.TabIndex = NumberTable.GetInt32(8796)
        '
        'InformesTableAdapter
        '
        Me.InformesTableAdapter.ClearBeforeFill = NumberTable.GetInt32(8800) <> 0
        '
        'frmGrafico_Nube
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(NumberTable.GetSingle(8804), NumberTable.GetSingle(8808))
        Me.AutoScaleMode = CType(NumberTable.GetInt32(8812), System.Windows.Forms.AutoScaleMode)
        Me.ClientSize = New System.Drawing.Size(NumberTable.GetInt32(8816), NumberTable.GetInt32(8820))
        Me.Controls.Add(Me.ReportViewer1)
        Me.MinimumSize = New System.Drawing.Size(NumberTable.GetInt32(8824), NumberTable.GetInt32(8828))
        Me.Name = StringTable.GetString(46012)
        Me.StartPosition = CType(NumberTable.GetInt32(8832), System.Windows.Forms.FormStartPosition)
        Me.Text = StringTable.GetString(46033)
        CType(Me.InformesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InformesDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(NumberTable.GetInt32(8836) <> 0)

    End Sub

    Friend WithEvents ReportViewer1 As Microsoft.Reporting.WinForms.ReportViewer
    Friend WithEvents InformesBindingSource As BindingSource
    Friend WithEvents InformesDataSet As Graficos.InformesDataSet
    Friend WithEvents InformesTableAdapter As Graficos.InformesDataSetTableAdapters.InformesTableAdapter
End Class
