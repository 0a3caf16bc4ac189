' Builds a Windows Forms window out of designer-declared labels, panels, buttons and a touch
' panel, plus fields for connections, language and settings. Only the constructor carries logic.
' It reads general parameters and translated texts into settings fields, wraps the caller's OleDb
' connection in a ConexionBD and takes the database name from it. It then calls lanzarPrincipal
' and, if the wrapper's connection string matches, replaces the decimals flag and the language
' code. The database name and that check both read dbPlanConta, so the wrapper has to be built
' before either of them runs.
#Region "Imports"
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading
Imports Utilidades.Idiomas
Imports System.ComponentModel
Imports BotonAyuda.BotonAyuda
Imports Utilidades.Funciones_Useful
Imports Utilidades
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frm_Retiradas
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' The constructor stores the caller's connection here without opening or closing it, so the
    ''' connection's state stays with the caller.
    ''' </summary>
    Dim conexion As OleDbConnection
    Dim conexion2 As OleDbConnection

    Dim Redimensionar As Redimensionar
    Dim colores As Colorear
    Dim varIniciales As New VariablesIniciales

    ''' <summary>
    ''' disco and proc are kept separately and are also joined once into sGrupoTerminal during
    ''' construction.
    ''' </summary>
    Dim disco As String
    Dim proc As String

    'precios
    Private vP1 As Double
    Private vP2 As Double

    ' Idiomas
    Dim idiomaTrad As String
    ''' <summary>
    ''' Derived only in the constructor, so later changes to disco or proc are not reflected here.
    ''' </summary>
    Dim sGrupoTerminal As String
    ''' <summary>
    ''' Filled from dbPlanConta.obtenerNombreBD, so it has a value only once the wrapper has been
    ''' created.
    ''' </summary>
    Dim sBaseDat As String
    Dim idiomas As Idiomas
    ''' <summary>
    ''' Holds the text from Traducir(7655), unless the connection-string check replaces it with
    ''' Traducir(7676).
    ''' </summary>
    Dim sIdiomaCod As String

    ''' <summary>
    ''' Set from parameter 1472, or from parameter 1484 when the connection-string check matches.
    ''' Any nonzero value gives True.
    ''' </summary>
    Private bDecimales As Boolean

    Private Shared W_Retiradas As frm_Retiradas
    Dim components As System.ComponentModel.IContainer
    Friend WithEvents tmrIdiomas As System.Windows.Forms.Timer
    Friend WithEvents LblInfo_Zoom3 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom4 As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom1 As System.Windows.Forms.Label
    Friend WithEvents lblInfo_bandera As System.Windows.Forms.Label
    Friend WithEvents LblInfo_Zoom2 As System.Windows.Forms.Label
    Friend WithEvents frHijo As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fr_SeparacionH1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents Bandera As System.Windows.Forms.PictureBox
    Friend WithEvents fr_botones As System.Windows.Forms.Panel
    Friend WithEvents cmdAceptar As System.Windows.Forms.Button
    Friend WithEvents cmd_Salir As System.Windows.Forms.Button
    Friend WithEvents ImagenTitulo As System.Windows.Forms.Button
    Friend WithEvents Frame4 As System.Windows.Forms.Panel
    Friend WithEvents lbIdiomas As System.Windows.Forms.ListBox
    Friend WithEvents fr_Zoom4 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom3 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom2 As System.Windows.Forms.Button
    Friend WithEvents fr_Zoom1 As System.Windows.Forms.Button
    Friend WithEvents fr_cabecera As System.Windows.Forms.Panel
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPuedeRetirar As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTotal3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblRetirado As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblGastos As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblTotal2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblTarjeta As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblcaja As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotal1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblfacturado As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblinicial As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents panelEmpleados As PanelTactil.PanelTactil
    Friend WithEvents Panel5 As Panel
    Friend WithEvents txtClave As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents lblNomUsuario As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents cmdCancelarEmpleado As Button
    Friend WithEvents cmdAceptarEmpleado As Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BotonAyuda1 As BotonAyuda.BotonAyuda
    Friend WithEvents LocucionVoz1 As LocucionVoz.LocucionVoz
    Friend WithEvents lblDll As Label

    ''' <summary>
    ''' Holds the raw value of parameter 1476, read once during construction. It gets no nonzero
    ''' test, unlike bDecimales.
    ''' </summary>
    Private nTipoHostConfiguracion As Integer

    ''' <summary>
    ''' Wraps the same OleDbConnection object as conexion. Its _conexion member is what the
    ''' constructor's connection-string check inspects.
    ''' </summary>
    Private dbPlanConta As ConexionBD
    ''' <summary>
    ''' Read once from parameter 1480 in the constructor.
    ''' </summary>
    Private nID_CONTADOR As Long
    Private sNumeroRemesa As String
    Private sFecha As String
    Friend WithEvents objPanel_Empleado As PanelTactil.ObjetoPanel

    ' Total del importe retirado desde la ventana de Zeta z
    Private nTotal_IMP_Cierre As Double
    Private nTotal_EFE_Cierre As Double
#End Region


#Region "Constructor"
    ''' <summary>
    ''' Four of the parameters share names with fields, so the body uses Me. to assign the fields.
    ''' The tamaño argument ends up in the Redimensionar field.
    ''' </summary>
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, ByVal idiomaTrad As String)

#Disable Warning BC43021
        'Inicialización  Idiomas
        sIdiomaCod = Traducir(7655)

        ' Any nonzero parameter value turns decimals on; only zero turns them off.
        bDecimales = (nParamGnral(1472)) <> 0
        ' Both this value and nID_CONTADOR are read before the connection-string check and are
        ' never changed by it.
        nTipoHostConfiguracion = nParamGnral(1476)
        nID_CONTADOR = nParamGnral(1480)
        sNumeroRemesa = ""

        Me.conexion = conexion
        ' Wraps the same connection passed in, so this form and dbPlanConta share one connection
        ' rather than opening a second one.
        Me.dbPlanConta = New ConexionBD(conexion)
        Me.disco = disco
        Me.proc = proc
        Me.Redimensionar = tamaño
        Me.idiomaTrad = idiomaTrad

        ' Plain concatenation with no separator, e.g. disco "C" and proc "01" give "C01".
        sGrupoTerminal = disco & proc
        ' Must come after the ConexionBD is created, because the wrapper supplies the name.
        sBaseDat = dbPlanConta.obtenerNombreBD()

        ' Called before the connection-string check below, so any use of bDecimales or sIdiomaCod
        ' inside it sees the values from parameters 1472 and 7655, not the override.
        lanzarPrincipal()

        ' Runs after dbPlanConta is built, since it reads that object's connection. The string is
        ' lowercased first, so the match ignores case, and either text found is enough. A match
        ' overrides the decimals flag and language code set above.
        If LCase(Me.dbPlanConta._conexion.ConnectionString).Contains(Traducir(355)) _
            Or LCase(Me.dbPlanConta._conexion.ConnectionString).Contains(Traducir(364)) Then

            ' Only this flag and the language code are replaced on a match. Every other value set
            ' earlier in the constructor keeps its first value.
            bDecimales = (nParamGnral(1484)) <> 0
            sIdiomaCod = Traducir(7676)

        End If

#Enable Warning BC43021

    End Sub
#End Region

End Class
