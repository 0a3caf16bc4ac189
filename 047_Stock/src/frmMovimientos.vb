' Declares the fields of a designer-generated Windows Forms window: DataGridView text columns, a
' group box, a button, labels, two date pickers, a text box, and two custom control types. Every
' field is declared WithEvents, so a method in any part of the class can hook it with a Handles
' clause instead of calling AddHandler. Being Partial, these declarations merge at compile time
' with the rest of frmMovimientos.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Utilidades
Imports Buscar.Buscar
Imports ConfRegional
Imports ConfRegional.cConfRegional
Imports Pedidos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMovimientos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-instance Double fields, unlike the Shared reference below, so each open form keeps its
    ''' own pair, which starts at 0 until assigned.
    ''' </summary>
    Dim _formWidth As Double
    Dim _formHeight As Double
    ''' <summary>
    ''' Shared, so a single reference is common to every frmMovimientos rather than one per form.
    ''' </summary>
    Private Shared _defaultInstance As frmMovimientos

    ''' <summary>
    ''' Typed as the IContainer interface, so any container implementation can be stored here; it is
    ''' Nothing until assigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Coste_Actual and CosteActual, like Valor_Actual and Valor, are separate fields that differ
    ''' only by underscore or suffix, so code using one never touches the other; check the exact
    ''' name before editing a column.
    ''' </summary>
    Friend WithEvents Coste_Actual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valor_Actual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Codigo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductoActual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Stock As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomTalla As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nomColor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConsInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CosteActual As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TipoProd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codInterno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nombreTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ticket As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A second set of stock, value and cost columns, kept apart from Stock, Valor and CosteActual
    ''' above, so a change to one set does not carry over to the other.
    ''' </summary>
    Friend WithEvents stockTextil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents valorTextil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents costeTextil As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These are custom control types, not standard Windows Forms controls, so the form needs their
    ''' assemblies referenced before it can load.
    ''' </summary>
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpBuscarHasta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBuscarDesde As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Tipo, tipoMov and tipotmp are three distinct fields, as are NomEmpleado and codEmpleado, so
    ''' renaming or removing one leaves the others in place.
    ''' </summary>
    Friend WithEvents num_movimiento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fecha As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Producto As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cantidad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Coste As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Tipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Generado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ObservacionR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pedido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NomEmpleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents codEmpleado As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipoMov As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tipotmp As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
