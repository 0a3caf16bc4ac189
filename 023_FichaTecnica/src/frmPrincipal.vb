' Declares the state and the designer-created controls of a Windows Forms window as one portion of
' the partial class frmPrincipal, with no methods of its own. The fields keep two OLE DB
' connections, numeric codes as Long, language and scaling settings, and a pair of highlight
' colours. The WithEvents controls let event handlers attach to them through Handles clauses.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmPrincipal
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' A current and a previous Button are kept side by side; both are Nothing until assigned.
	''' </summary>
	Private botonActual As Button
	Private botonAnterior As Button
	''' <summary>
	''' Long codes like this one default to 0 before anything sets them.
	''' </summary>
	Private codigoObservacion As Long
	Private miConexionBD As Utilidades.ConexionBD
	''' <summary>
	''' Boolean flags such as this and modificando start as False.
	''' </summary>
	Private cargando As Boolean
	Private cadenaConexion As String
	Private indiceIdioma As Integer
	Private codigoCliente As Long
	Private codigoFicha As Long
	Private codigoUsuario As Long
	Private modificando As Boolean
	Private nombreCliente As String
	Private rutaBaseDatos As String
	Private rutaImagenes As String
	Private zonaSeleccionada As Integer
	Private codigoCaracteristica As Long
	''' <summary>
	''' Two separate OleDbConnection fields exist, so each can be opened and closed on its own; the
	''' short type name resolves through the System.Data.OleDb import.
	''' </summary>
	Private conexion As OleDbConnection
	Private conexionGeneral As OleDbConnection
	Private objRedimensionar As Utilidades.Redimensionar
	Private objColorear As Utilidades.Colorear
	Private objVariablesIniciales As Utilidades.VariablesIniciales
	Private idiomaActual As String
	Private rutaIdiomas As String
	''' <summary>
	''' Doubles, so fractional scale factors are kept without rounding.
	''' </summary>
	Private escalaX As Double
	Private escalaY As Double
	Private nombreUsuario As String
	Private textoMensaje As String
	Private tituloMensaje As String
	Private objIdiomas As Utilidades.Idiomas
	''' <summary>
	''' Color is a structure, so both colour fields hold Color.Empty until a value is assigned.
	''' </summary>
	Private colorResaltado As System.Drawing.Color
	Private colorNormal As System.Drawing.Color
	Private idObservacionesMolde As Long
	Private idMolde As Long
	Private textoAnterior As String
	Private resaltado As Boolean
	''' <summary>
	''' Shared, so this one reference is the same for every frmPrincipal object instead of belonging
	''' to each instance.
	''' </summary>
	Private Shared instancia As frmPrincipal
	''' <summary>
	''' An IContainer, which can own non-visual components such as the timers below and dispose them
	''' together.
	''' </summary>
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets methods bind to this timer's events with Handles, and Friend opens it to
	''' code in the same assembly.
	''' </summary>
	Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
	Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
	Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
	Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
	Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
	Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
	Friend WithEvents frHijo As System.Windows.Forms.Panel
	Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
	Friend WithEvents fr_SeparacionV As System.Windows.Forms.Panel
	Friend WithEvents lblTitulo As System.Windows.Forms.Label
	Friend WithEvents Bandera As System.Windows.Forms.PictureBox
	Friend WithEvents fr_botones As System.Windows.Forms.Panel
	Friend WithEvents cmd_Ayuda As System.Windows.Forms.Button
	Friend WithEvents cmd_Salir As System.Windows.Forms.Button
	Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
	Friend WithEvents Frame4 As System.Windows.Forms.Panel
	Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
	Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
	Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
	Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
	Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
	Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
	Friend WithEvents cmdObservaciones As System.Windows.Forms.Button
	Friend WithEvents cmdTrabajosColor As System.Windows.Forms.Button
	Friend WithEvents cmdTrabajosMoldeados As System.Windows.Forms.Button
	Friend WithEvents cmdCaracteristicas As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents frOpciones As System.Windows.Forms.Panel
	Friend WithEvents frCaracteristicas As System.Windows.Forms.Panel
	Friend WithEvents cmdAceptarCaracteristicas As System.Windows.Forms.Button
	Friend WithEvents gridCaracteristicas As System.Windows.Forms.DataGridView
	Friend WithEvents codigoCarac As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents tmrResaltoMoldeado As System.Windows.Forms.Timer
	Friend WithEvents cmdNuevoMoldeado As System.Windows.Forms.Button
	Friend WithEvents bt_imprimir As System.Windows.Forms.Button
	Friend WithEvents lblDll As System.Windows.Forms.Label
End Class
