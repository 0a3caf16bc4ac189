' Shows a waiting form whose label ends with the given program type. The constructor stores the
' connection, disk, procedure, resize helper and language, then calls lanzarPrincipal. That method
' builds the controls, colours the form, resizes it and translates it. The label text is appended
' only after all of this has run. CloseForm lets other code in the same assembly close the form.
Imports Utilidades

Namespace Panel1
Public Class frmEspera
    Private disco As String
    Private sProcedimiento As String
    Private tamañoRedimensionar As Redimensionar
    Private Colorear As Colorear
    Private idiomaTradFrom As String
    Private formWidth As Double
    Private formHeight As Double
    Private MConnection As OleDb.OleDbConnection
    Private TraduceForm As Idiomas


    Public Sub New(ByVal _con As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal tipo_programa As String, ByVal tamaño As Redimensionar, ByVal idiomaTrad As String)

        MConnection = _con
        Me.disco = disco
        Me.sProcedimiento = proc
        tamañoRedimensionar = tamaño
        idiomaTradFrom = idiomaTrad

        ' lanzarPrincipal reads every field assigned above, so those assignments must come before
        ' this call.
        lanzarPrincipal()
        Label2.Text = Label2.Text + Helpers.StringTable.GetString(844) + tipo_programa
    End Sub

    Public Sub lanzarPrincipal()
        InitializeComponent()

        Colorear = New Colorear(MConnection, disco, sProcedimiento, _
                        System.Reflection.Assembly.GetExecutingAssembly.GetName.Name + Helpers.StringTable.GetString(136) + Me.GetType.ToString)
        Colorear.ColorearFormulario(Me)

        tamañoRedimensionar.ObtenerDimensiones(formWidth, formHeight)
        tamañoRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, formWidth, formHeight, Helpers.ValueTable.GetInt32(0) <> 0)
        ' The form's size after CambiarTamaño replaces whatever values were passed into it.
        formWidth = Me.Width
        formHeight = Me.Height

        Traducir()
    End Sub

    Private Sub Traducir()
        ' Translation is skipped when the language equals string table entry 139.
        If idiomaTradFrom <> Helpers.StringTable.GetString(139) Then
            TraduceForm = New Idiomas()
            TraduceForm.TraducirFormulario(MConnection, Me)

        End If
    End Sub

    Friend Sub CloseForm()
        Me.Close()
    End Sub
End Class
End Namespace
