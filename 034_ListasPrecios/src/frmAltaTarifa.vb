' Declares the state of a partial Windows Forms form: two codes of different widths, event-wired
' controls and grid columns, a binding source and a background thread field, with SqlClient,
' threading and utility imports for the rest of the class.
Imports System.Data.SqlClient
Imports Utilidades.BaseDatos
Imports Utilidades.Misc
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmAltaTarifa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed Integer while lCodTarifa is Long, so copying a value above 2,147,483,647 from that
    ''' field into this one throws OverflowException.
    ''' </summary>
    Private lCodTarifa_padre As Integer
    Private lCodIdioma As Integer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' With WithEvents, Handles clauses elsewhere in the class can bind to these controls, and
    ''' assigning a new object to a field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents txtNuevoPrecio As System.Windows.Forms.TextBox
    Friend WithEvents txtPrecioStandar As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblNomProducto As System.Windows.Forms.Label
    Friend WithEvents cmdAceptarFechas As System.Windows.Forms.Button
    Friend WithEvents dtpHastaAux As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDesdeAux As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblCodProducto As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents frTallas As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblTalla As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    ''' <summary>
    ''' These seven columns end in Seleccionado and are separate from the ten columns declared after
    ''' them.
    ''' </summary>
    Friend WithEvents codCliSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tallaSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColorSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents precioSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codhijoSeleccionado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CodigoCliente As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents talla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Precio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codhijo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Proveedor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codClienteHijo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codClientePadre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents BotonAyuda2 As BotonAyuda.BotonAyuda
    Private lCodTarifa As Long

#Region "Declaraciones Panel_proveedores"
    Friend WithEvents objpanel_Prov As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' A BindingSource carries list and position changes between its data source and the controls
    ''' bound to it.
    ''' </summary>
    Private bindProveedores_panel As BindingSource
#End Region
#Region "Hilos"
    ''' <summary>
    ''' A Thread can be started only once, so each new run needs a new Thread here, and code on it
    ''' must use Invoke or BeginInvoke to touch the form's controls.
    ''' </summary>
    Friend WithEvents mThreadCarga As Thread
#End Region
End Class
