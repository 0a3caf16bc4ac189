' Confirmation dialog that builds, colours, resizes and optionally translates itself on
' construction, then closes with DialogResult Yes from cmdAceptar or No from cmd_Salir for the
' caller to read. The constructor must store the connection and build oColores before
' lanzarPrincipal uses them, and translation runs last, once the controls exist.
Imports System.Data.OleDb

Public Class frmActivarFactRect
    Dim oColores As Utilidades.Colorear
    Dim conexion, conexionTrab As OleDbConnection
    Dim Redimensionar As Utilidades.Redimensionar
    Dim oVariables As New Utilidades.VariablesIniciales
    Dim disco As String
    Dim proc As String
    Dim anoContaPorDefecto As Double
    Dim aplicacionConta As Double
    Dim Bases, ImagenFondo As String

    Dim idioma_traduccion As String
    Dim clsIdiomas As Utilidades.Idiomas

    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tamaño As Utilidades.Redimensionar, ByVal idiomaTrad As String, posicion As Point, ByVal tamañofORM As Size)
        MyBase.New()
        Me.conexion = conexion
        Me.disco = disco
        Me.proc = proc
        Bases = Me.disco + Me.proc
        Me.idioma_traduccion = idiomaTrad

        Me.Redimensionar = tamaño
        ' The key combines the assembly name and the form's full type name, so colour settings
        ' belong to this form.
        oColores = New Utilidades.Colorear(conexion, disco, proc, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)

        ' InitializeComponent runs inside this call, so colouring, resizing and translation all
        ' act on controls that already exist.
        Call lanzarPrincipal(tamañofORM, posicion)

        'metodo que lanza ls traduccion al idiom seleccionado
        traducir_idioma()
    End Sub
    Private Sub traducir_idioma()
        'Control del idioma, si el idioma seleccionado desde configuracion es cas, no es necesario hacer nada, pues
        'la aplicacion está con el idio español, pero si se selecciona otro idioma deifernte a cas, llamos al metodo 

        If idioma_traduccion <> vbNullChar And idioma_traduccion <> "" Then
            If Asc(idioma_traduccion) > vbNullChar.GetTypeCode() Then
                clsIdiomas = New Utilidades.Idiomas
                clsIdiomas.TraducirFormulario(conexion, Me)
            End If
        End If
    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        Call InitializeComponent()
        oColores.ColorearFormulario(Me)
        ' Scales from the designer's Width and Height to the requested size; Val turns non-numeric
        ' text in entry 15 into 0.
        Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, Val(Variables.BasesDatos(15).Valor))
    End Sub


    Private Sub frmActivarFactRect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load runs after the constructor, so this colour replaces any BackColor set by
        ' ColorearFormulario.
        Me.BackColor = oColores.ObtenerColor_Barras
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' A caller using ShowDialog gets Yes here and No from cmd_Salir.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

End Class
