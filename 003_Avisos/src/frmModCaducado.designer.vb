Partial Public Class frmModCaducado
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ' Tres paneles en el mismo sitio dentro de frNieto: frbisnieto (el aviso, que parpadea con
    ' tmrResalto), frTPV y frGratiSoft, ocultos hasta que Load los pone en su lugar. Los textos de
    ' las etiquetas venían en el .resx, que no está en el repositorio.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrResalto = New System.Windows.Forms.Timer(Me.components) With {.Enabled = True, .Interval = 100}
        Dim etiqueta = Function(nombre As String) New Label With {.Name = nombre, .Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter}
        Dim boton = Function(nombre As String, texto As String, x As Integer) New Button With {.Name = nombre, .Text = texto, .Location = New Point(x, 376), .Size = New Size(140, 40), .BackColor = Color.White, .FlatStyle = FlatStyle.Flat, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}
        Dim panel = Function(nombre As String) New Panel With {.Name = nombre, .Location = New Point(8, 8), .Size = New Size(592, 432), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        Me.frPadre = New Panel With {.Name = "frPadre", .Dock = DockStyle.Fill}
        Me.frhijo = panel("frhijo") : Me.frhijo.Size = New Size(624, 464)
        Me.frNieto = panel("frNieto") : Me.frNieto.Size = New Size(608, 448)
        Me.frbisnieto = panel("frbisnieto")
        Me.frTPV = panel("frTPV") : Me.frTPV.Visible = False
        Me.frGratiSoft = panel("frGratiSoft") : Me.frGratiSoft.Visible = False
        Me.TableLayoutPanel1 = New TableLayoutPanel With {.Name = "TableLayoutPanel1", .Dock = DockStyle.Top, .Height = 360}
        Me.Panel3 = New Panel With {.Name = "Panel3", .Dock = DockStyle.Top, .Height = 130}
        Me.Panel2 = New Panel With {.Name = "Panel2", .Dock = DockStyle.Top, .Height = 130}
        Me.Label1 = etiqueta("Label1") : Me.Label2 = etiqueta("Label2") : Me.Label3 = etiqueta("Label3") : Me.Label4 = etiqueta("Label4") : Me.Label5 = etiqueta("Label5")
        Me.Label6 = etiqueta("Label6") : Me.Label7 = etiqueta("Label7") : Me.Label8 = etiqueta("Label8") : Me.Label9 = etiqueta("Label9") : Me.Label10 = etiqueta("Label10")
        Me.Label11 = etiqueta("Label11") : Me.Label12 = etiqueta("Label12") : Me.Label13 = etiqueta("Label13") : Me.Label14 = etiqueta("Label14") : Me.Label15 = etiqueta("Label15")
        Me.Label16 = etiqueta("Label16") : Me.Label17 = etiqueta("Label17") : Me.Label18 = etiqueta("Label18") : Me.Label19 = etiqueta("Label19") : Me.Label20 = etiqueta("Label20")
        Me.Label21 = etiqueta("Label21") : Me.Label22 = etiqueta("Label22") : Me.Label23 = etiqueta("Label23") : Me.Label24 = etiqueta("Label24") : Me.Label25 = etiqueta("Label25")
        Me.Label26 = etiqueta("Label26") : Me.Label27 = etiqueta("Label27") : Me.Label28 = etiqueta("Label28") : Me.Label29 = etiqueta("Label29") : Me.Label30 = etiqueta("Label30")
        Me.Label31 = etiqueta("Label31") : Me.Label32 = etiqueta("Label32") : Me.Label33 = etiqueta("Label33") : Me.Label34 = etiqueta("Label34") : Me.Label35 = etiqueta("Label35")
        Me.Label36 = etiqueta("Label36") : Me.Label37 = etiqueta("Label37") : Me.Label38 = etiqueta("Label38") : Me.Label39 = etiqueta("Label39") : Me.Label40 = etiqueta("Label40")
        Me.Label41 = etiqueta("Label41") : Me.Label42 = etiqueta("Label42")
        Me.cmdComprar = boton("cmdComprar", "Comprar", 8) : Me.Button5 = boton("Button5", "Renovar", 156) : Me.cmd_Salir = boton("cmd_Salir", "Cerrar", 444)
        Me.Button1 = boton("Button1", "", 8) : Me.Button6 = boton("Button6", "Renovar", 156) : Me.Button2 = boton("Button2", "Cerrar", 444)
        Me.Button3 = boton("Button3", "", 8) : Me.Button7 = boton("Button7", "Renovar", 156) : Me.Button4 = boton("Button4", "Cerrar", 444)
        Me.SuspendLayout()
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.RowCount = 15
        Me.TableLayoutPanel1.Controls.AddRange(New Control() {Label1, Label2, Label3, Label4, Label5, Label6, Label7, Label8, Label9, Label10, Label11, Label12, Label13, Label14, Label15})
        For Each fila As Label In Me.TableLayoutPanel1.Controls
            fila.Dock = DockStyle.Fill
        Next
        ' Con Dock Top el último añadido queda arriba.
        Me.Panel3.Controls.AddRange(New Control() {Label25, Label24, Label23, Label22, Label21})
        Me.Panel2.Controls.AddRange(New Control() {Label30, Label29, Label28, Label27, Label26})
        Me.frbisnieto.Controls.AddRange(New Control() {cmdComprar, Button5, cmd_Salir, TableLayoutPanel1})
        Me.frTPV.Controls.AddRange(New Control() {Button1, Button6, Button2, Label20, Label19, Label18, Label17, Label16, Panel3, Label40})
        Me.frGratiSoft.Controls.AddRange(New Control() {Button3, Button7, Button4, Label42, Label41, Label39, Label37, Label36, Label35, Label34, Label33, Label32, Label31, Panel2})
        Me.frNieto.Controls.AddRange(New Control() {frbisnieto, frTPV, frGratiSoft})
        Me.frhijo.Controls.Add(Me.frNieto)
        Me.frPadre.Controls.Add(Me.frhijo)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.frPadre)
        Me.Name = "frmModCaducado"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents frPadre As System.Windows.Forms.Panel
    Friend WithEvents frhijo As System.Windows.Forms.Panel
    Friend WithEvents frNieto As System.Windows.Forms.Panel
    Friend WithEvents frbisnieto As System.Windows.Forms.Panel
    Friend WithEvents cmdComprar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tmrResalto As System.Windows.Forms.Timer
    Friend WithEvents frTPV As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label38 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents frGratiSoft As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button6 As Button
End Class
