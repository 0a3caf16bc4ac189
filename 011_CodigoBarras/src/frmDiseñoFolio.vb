' Holds the state of a designer-generated Windows Forms form: two OleDb connections, paper and
' label measurements, identifiers of the current records, the chosen printer name and the
' on-screen controls. Measurements are kept in two forms, as text in the String fields and as
' numbers in the Double and Integer fields, so any calculation needs a conversion first. Boolean
' flags such as changedText and cancelar_changedText are shared between event handlers to decide
' whether an edit is written back to the database.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Threading
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmDiseñoFolio
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two OleDb connections are kept as separate fields, so each can be opened and closed
    ''' independently of the other.
    ''' </summary>
    Private connDB As OleDb.OleDbConnection
    Private connDB2 As OleDb.OleDbConnection

    'VARIABLES DE DISEÑO DEL RECUADRO DE DIALOGO
    Dim Redimensionar As Redimensionar
    Dim DibujaPictureBox As Colorear
    ''' <summary>
    ''' width and height are stored as String, unlike medidax and mediday, which hold Double values;
    ''' arithmetic on them requires a numeric conversion first.
    ''' </summary>
    Dim width As String
    Dim height As String
    Dim medidax As Double
    Dim mediday As Double
    Dim med_ancho_Papel As String
    Dim med_alto_Papel As String
    Dim med_ancho_Etiqueta As String

    Private MyIdioma As Idiomas

    'ESTA VARIABLE APUNTA AL REGISTRO ACTUAL
    Private ID_folio As Long
    'ESTA VARIABLE APUNTA AL REGISTRO DEL CONTADOR ACTUAL
    Private regcontador As Integer
    'VARIABLE PARA SABER EL NOMBRE DE LA IMPRESORA
    Private nombreimpresora As String

    Private Arrancar_App As Boolean

    ''' <summary>
    ''' Declared Shared, so a single reference is held for the whole class rather than one per form
    ''' instance.
    ''' </summary>
    Private Shared instance1 As frmDiseñoFolio

    Private components As System.ComponentModel.IContainer

    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lb_nombreetiqueta As System.Windows.Forms.Label
    Friend WithEvents Group_tamano As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_anchopapel As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt_altopapel As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_etiqxfila As System.Windows.Forms.TextBox
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Panel_datos As System.Windows.Forms.Panel
    Friend WithEvents Group_margenes As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Five btnOnOff controls, one for each label field named in their identifiers, from
    ''' bt_on_color to bt_on_nombre.
    ''' </summary>
    Friend WithEvents bt_on_color As btnOnOff
    Friend WithEvents bt_on_talla As btnOnOff
    Friend WithEvents bt_on_pvp As btnOnOff
    Friend WithEvents bt_on_codigobarras As btnOnOff
    Friend WithEvents bt_on_nombre As btnOnOff
    Friend WithEvents GroupNumEtiquetas As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Declared WithEvents, so Handles clauses can bind their events without calls to AddHandler.
    ''' </summary>
    Friend WithEvents cmd40 As System.Windows.Forms.Button
    Friend WithEvents cmd60 As System.Windows.Forms.Button
    Friend WithEvents cmd80 As System.Windows.Forms.Button
    Friend WithEvents panel_impresoras As Global.PanelTactil.PanelTactil
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd33 As System.Windows.Forms.Button
    Friend WithEvents cmd44 As System.Windows.Forms.Button
    Friend WithEvents cmd27 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    Dim no_hay_cambios As Boolean 'no_hay_cambios
    Dim changedText As Boolean 'PARA SABER SI MODIFICO ALGUN CAMPO PARA ACTUALIZARLO EN LA BASE DE DATOS
    Dim cancelar_changedText As Boolean 'PARA CUANDO QUEREMOS CANCELAR EL CAMBIO QUE SE ORIGINA EN LA BD
    Dim conexion As ConexionBD
    Dim dsDatos As DataSet
    Dim localitation As Boolean
    'indica cual es el textBox activo de los formularios
    Dim textboxActivo As String
    ''' <summary>
    ''' ID_DiseñoFolio and ID_DF_tactil are Long like ID_folio, while regcontador is Integer and
    ''' id_Imp_Tactil is String, so identifiers do not share one type.
    ''' </summary>
    Dim ID_DiseñoFolio As Long
    Dim cadenaACompletar As String
    Dim hay_impresora As Boolean
    Dim preparadoParaImprimir As Boolean
    Dim client_if_imp As Long
    Dim cadenacolor As String
    Dim cadenatalla As String
    Dim nombre_etiqueta As String
    Friend WithEvents objPanel_Empleado As ObjetoPanel

    ''' <summary>
    ''' Integer counterparts to the String paper fields and to txt_etiqxfila; fractional sizes
    ''' cannot be held here.
    ''' </summary>
    Dim tamanopapelX As Integer
    Dim tamanopapelY As Integer
    Dim etiqx_fila As Integer
    Dim nombre_e As String
    Dim fabricante As String
    Dim tamano_margen_izq As Integer
    Dim ID_DF_tactil As Long
    ''' <summary>
    ''' A second ObjetoPanel, declared WithEvents like objPanel_Empleado, so both panels can raise
    ''' events to handlers on this form.
    ''' </summary>
    Friend WithEvents objpanel_Imp As ObjetoPanel

    Dim id_Imp_Tactil As String
    Dim dbPath_Foto_Descripcion As String
    Dim visual_basic_path As String
End Class
