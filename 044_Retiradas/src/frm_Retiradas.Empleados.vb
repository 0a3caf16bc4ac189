Imports System.Data.OleDb
Imports Utilidades

Partial Public Class frm_Retiradas
    Inherits Form

    ''' <summary>
    ''' One form at a time, as 015 opens it: the arguments are used when it is first created; later calls bring it
    ''' to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Redimensionar, idiomaTrad As String) As frm_Retiradas
        Get
            If W_Retiradas Is Nothing Then
                W_Retiradas = New frm_Retiradas(conexion, disco, proc, tamaño, idiomaTrad)
            Else
                W_Retiradas.Activate()
            End If
            Return W_Retiradas
        End Get
    End Property

    ''' <summary>
    ''' Builds the screen and lists the employees; the cash sums of ObtenerEfectivo read through cn, the form's
    ''' ConexionBD.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        cn = dbPlanConta
        Dim empleados As New List(Of Object)
        Dim lector As DataTableReader = dbPlanConta.ConsultaBD_DataTableReader("SELECT IdEmpleado, Nombre FROM Empleados")
        Do While lector.Read
            objPanel_Empleado = New PanelTactil.ObjetoPanel
            objPanel_Empleado.TextoBoton = lector("Nombre").ToString
            objPanel_Empleado.Valor = lector("IdEmpleado").ToString
            AddHandler objPanel_Empleado.ClickBoton, AddressOf EmpleadoClick
            empleados.Add(objPanel_Empleado)
        Loop
        panelEmpleados.MostrarLista(empleados)
    End Sub

    Private Sub EmpleadoClick(ByVal sender As Object, ByVal panel As PanelTactil.ObjetoPanel)
        lblNomUsuario.Text = panel.TextoBoton
        lblNomUsuario.Tag = panel.Valor
        txtClave.Focus()
    End Sub

    Private Sub CancelarEmpleadoClick(sender As Object, e As EventArgs) Handles cmdCancelarEmpleado.Click
        lblNomUsuario.Text = ""
        lblNomUsuario.Tag = Nothing
        txtClave.Text = ""
    End Sub

    ''' <summary>The chosen employee is the user whose cash the form shows as what can be withdrawn.</summary>
    Private Sub AceptarEmpleadoClick(sender As Object, e As EventArgs) Handles cmdAceptarEmpleado.Click
        If lblNomUsuario.Tag Is Nothing Then Exit Sub
        s_Usuario = lblNomUsuario.Tag
        lblPuedeRetirar.Text = FormatNumber(ObtenerEfectivo(), 2)
    End Sub

    ''' <summary>Records the amount withdrawn today and closes.</summary>
    Private Sub AceptarClick(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If Not IsNumeric(txtImporte.Text) Then Exit Sub
        Using cmd As New OleDbCommand("INSERT INTO retiradas (importe, fecha) VALUES (?, ?)", conexion)
            cmd.Parameters.AddWithValue("importe", CDbl(txtImporte.Text))
            cmd.Parameters.AddWithValue("fecha", AsignarDiaVenta())
            cmd.ExecuteNonQuery()
        End Using
        SalirClick(sender, e)
    End Sub

    Private Sub SalirClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub AlCerrar(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        W_Retiradas = Nothing
    End Sub

    ''' <summary>The sale day is today.</summary>
    Private Function AsignarDiaVenta() As Date
        Return Date.Today
    End Function

    ''' <summary>
    ''' What the till held before the day. The tables it is kept in are not named in this repository, so it starts
    ''' at zero; ObtenerEfectivo adds the day's own cash rows to it.
    ''' </summary>
    Private Function SacarEfectivo_Ayer() As Double
        Return 0
    End Function
End Class
