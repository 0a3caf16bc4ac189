' Declares the state and controls of a Windows Forms form that edits label layouts, with nothing
' in it but declarations. It holds OleDb connections, printer, paper and language strings,
' counters, and designer controls for label width and height, labels per row and column, paper
' size, six margin-style text boxes and a set of per-field display options. The controls are
' WithEvents fields, so any handler bound with a Handles clause moves to the new control whenever
' one of these fields is reassigned.
Imports System.Data.OleDb
Imports Utilidades

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_disenoetiquetas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields with no Friend or Private keyword default to Private under Dim, so only this class
    ''' reads or writes them.
    ''' </summary>
    Dim _licenseManager As Utilidades1
    Dim _database As ConexionBD
    Dim _recordCount As Long
    Dim _lastCode As String
    Dim _lastSize As String
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel
    Dim _selectedRecordId As Long
    Friend WithEvents objpanel_Imp As PanelTactil.ObjetoPanel
    Dim _nombreEtiqueta As String
    Dim _printerName As String
    ''' <summary>
    ''' Two separate OleDbConnection fields are kept, so each can be opened, closed and disposed on
    ''' its own without affecting the other.
    ''' </summary>
    Dim _connection As OleDbConnection
    Dim _reportConnection As OleDbConnection
    Dim _resizer As Redimensionar
    Dim _colorizer As Colorear
    Dim _diskName As String
    Dim _paperSize As String
    ''' <summary>
    ''' Double rather than a string or integer, so fractional sizes survive any arithmetic done with
    ''' them.
    ''' </summary>
    Dim _originalWidth As Double
    Dim _originalHeight As Double
    Dim _language As String
    Dim _discoProcesador As String
    Dim _articleType As String
    Dim _languages As Idiomas
    ''' <summary>
    ''' Long counters start at zero and the String fields start as Nothing until something assigns
    ''' them.
    ''' </summary>
    Dim _labelCount As Long
    Dim _codigoEtiqueta As Integer
    ''' <summary>
    ''' Shared, so one value exists for the whole class rather than per form object, and it persists
    ''' after any single form closes until it is reassigned.
    ''' </summary>
    Private Shared _instance As frm_disenoetiquetas
    ''' <summary>
    ''' Reference field left as Nothing unless assigned.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control reachable from anywhere in the assembly while keeping
    ''' Handles-based event wiring.
    ''' </summary>
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents tmrIdiomas As Timer
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Panel_datos As Panel
    Friend WithEvents txt_f As TextBox
    Friend WithEvents txt_e As TextBox
    Friend WithEvents txt_d As TextBox
    Friend WithEvents txt_c As TextBox
    Friend WithEvents txt_b As TextBox
    Friend WithEvents txt_a As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents txt_anchoetiqueta As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents txt_etixcol As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txt_altoetiqueta As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txt_etiqxfila As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    ''' <summary>
    ''' Five on/off buttons share their name suffixes with the paired check boxes below and with the
    ''' line text boxes and txtCodBarras, forming one group of controls per field.
    ''' </summary>
    Friend WithEvents bt_on_pvp As btnOnOff
    Friend WithEvents bt_on_codigobarras As btnOnOff
    Friend WithEvents bt_on_color As btnOnOff
    Friend WithEvents bt_on_talla As btnOnOff
    Friend WithEvents bt_on_nombre As btnOnOff
    Friend WithEvents cmdGuardarDiseño As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents check_talla_cen As CheckBox
    Friend WithEvents check_color_cen As CheckBox
    Friend WithEvents check_codigo_cen As CheckBox
    Friend WithEvents check_pvp_cen As CheckBox
    Friend WithEvents check_nombre_cen As CheckBox
    Friend WithEvents check_talla_neg As CheckBox
    Friend WithEvents check_color_neg As CheckBox
    Friend WithEvents check_codigo_neg As CheckBox
    Friend WithEvents check_pvp_neg As CheckBox
    Friend WithEvents check_nombre_neg As CheckBox
    Friend WithEvents txt_nombreetiqueta As TextBox
    Friend WithEvents lb_nombreetiqueta As Label
    Friend WithEvents bt_imprimir As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents bt_probar As Button
    Friend WithEvents txt_anchopapel As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents txt_altopapel As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Group_impresora As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Group_tamano As GroupBox
    Friend WithEvents Group_margenes As GroupBox
    Friend WithEvents Group_diseno As GroupBox
    Friend WithEvents txtCodBarras As TextBox
    Friend WithEvents txtLinea_color As TextBox
    Friend WithEvents txtLinea_talla As TextBox
    Friend WithEvents txtLinea_nombre As TextBox
    Friend WithEvents Group_datos As GroupBox
    Friend WithEvents lb_impresora As Label
    Friend WithEvents cmd_modificar As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents panel_impresoras As PanelTactil.PanelTactil
    ''' <summary>
    ''' Typed table adapter from the generated InformesDataSet adapters namespace, declared
    ''' WithEvents like the controls.
    ''' </summary>
    Friend WithEvents SubInformesTableAdapter1 As InformesDataSetTableAdapters.SubInformesTableAdapter
    Friend WithEvents lb_codigoetiqueta As Label
    Friend WithEvents fr_horizontal As Panel
    Friend WithEvents txtLinea_pvp As TextBox
End Class
