Partial Class frm_imprimiretiquetas
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents txt_empezar As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents bt_salir_imprimir As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cb_modeloetiquetas As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grid_seleccion_2 As System.Windows.Forms.DataGridView
    Friend WithEvents codigo_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents talla_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pvp_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cantidad_sel_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoPrograma_2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grid_seleccion As System.Windows.Forms.DataGridView
    Friend WithEvents codigo_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombre_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents talla_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pvp_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cantidad_sel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoPrograma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bt_confirmarcantidad As System.Windows.Forms.Button
    Friend WithEvents txt_cantidadetiquetas As System.Windows.Forms.TextBox
    Friend WithEvents lb_cantidad As System.Windows.Forms.Label
    Friend WithEvents lb_nombreproducto As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bt_ver_todos As System.Windows.Forms.Button
    Friend WithEvents bt_buscarnombre As System.Windows.Forms.Button
    Friend WithEvents bt_buscarcodigo As System.Windows.Forms.Button
    Friend WithEvents txt_nombreproducto As System.Windows.Forms.TextBox
    Friend WithEvents txt_codigoproducto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grid_productos As System.Windows.Forms.DataGridView
    Friend WithEvents fr_horizontal As System.Windows.Forms.Panel
    Friend WithEvents lb_titulogrid As System.Windows.Forms.Label
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre_Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Talla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PVP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoInterno As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
