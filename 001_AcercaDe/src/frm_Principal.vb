' Holds the state of the main form class: a database connection wrapper with two OLE DB
' connections, helper objects for resizing and coloring, text, size and color values, a shared
' reference to one form instance, a component container, and the form's controls. The file only
' declares fields, so all of them keep their default values until other code assigns them.
Imports System.Data.OleDb
Imports System.Security
Imports Inicio.ConstantesGlobales
Imports Utilidades


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    '//Variables Públicas y/o Globales

    '//Base de datos
    Private _conexionBD As ConexionBD

    ''' <summary>
    ''' Both connections start as Nothing, so they must be assigned before any command uses them.
    ''' </summary>
    Private _conexionOleDb, _conexionOleDbAuxiliar As OleDbConnection

    'Clases utilizadas para dimensionar la pantalla
    Dim _redimensionador As Redimensionar
    ''' <summary>
    ''' A class-level Dim declares a Private field, so these have the same access as the Private
    ''' fields around them.
    ''' </summary>
    Dim _coloreador As Colorear
    Dim _initialValues As VariablesIniciales

    ''' <summary>
    ''' These strings start as Nothing, not as empty strings, until something assigns them.
    ''' </summary>
    Private _driveName, _azureProcessor, _processor As String

    ''' <summary>
    ''' These Double fields start at 0 until they are assigned.
    ''' </summary>
    Private _ancho, _alto As Double

    Dim _idiomaTrad         As String
    Dim _discoProcesador    As String
    Dim _cadenaTres         As String
    Dim _idiomas            As Idiomas

    ''' <summary>
    ''' Color is a structure, so both fields start as Color.Empty rather than Nothing.
    ''' </summary>
    Dim _colorPrimario, _colorSecundario As Color

    ''' <summary>
    ''' Because it is Shared, one value serves every instance of the form. It keeps the referenced
    ''' form alive until the field is assigned again.
    ''' </summary>
    Private Shared _instanciaActual As frm_Principal      'Declarada para el Singleton...

    Private _contenedorComponentes As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls. WithEvents lets methods
    ''' handle their events through Handles clauses, and assigning a new control to a field moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents LblInfo_Zoom3 As Label
    Friend WithEvents LblInfo_Zoom4 As Label
    Friend WithEvents LblInfo_Zoom1 As Label
    Friend WithEvents lblInfo_bandera As Label
    Friend WithEvents LblInfo_Zoom2 As Label
    Friend WithEvents _childPanel As Panel
    Friend WithEvents fr_SeparacionH1 As Panel
    Friend WithEvents lblTitulo As Label
    Friend WithEvents Bandera As PictureBox
    Friend WithEvents fr_botones As Panel
    Friend WithEvents cmd_Ayuda As Button
    Friend WithEvents cmd_Salir As Button
    Friend WithEvents ImagenTitulo As Button
    Friend WithEvents Frame4 As Panel
    Friend WithEvents lbIdiomas As ListBox
    Friend WithEvents fr_Zoom4 As Button
    Friend WithEvents fr_Zoom3 As Button
    Friend WithEvents fr_Zoom2 As Button
    Friend WithEvents fr_Zoom1 As Button
    Friend WithEvents fr_cabecera As Panel
    Friend WithEvents fr_Principal As Panel
    ''' <summary>
    ''' Both TableLayoutPanel fields start as Nothing, like every control field here, until they are
    ''' created and assigned.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents frLogoPELLARIX As Panel
    Friend WithEvents frProyectoPELLARIX As Panel
    Friend WithEvents lblEmailsPellarix As Label
    Friend WithEvents lblEmailComprasPellarix As Label
    Friend WithEvents imgQRPellarix As PictureBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label49 As Label
    Friend WithEvents lblVersionPellarix As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Label44 As Label
    Friend WithEvents Label51 As Label
    Friend WithEvents lblVersionTPV As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents Label45 As Label
    Friend WithEvents Label46 As Label
    Friend WithEvents Label47 As Label
    Friend WithEvents Label48 As Label
    Friend WithEvents Label50 As Label
    Friend WithEvents Label52 As Label
    Friend WithEvents Label53 As Label
    Friend WithEvents Label54 As Label
    Friend WithEvents Label55 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents cmdAsistenteIA As Button
    Friend WithEvents lblDll As Label

End Class
