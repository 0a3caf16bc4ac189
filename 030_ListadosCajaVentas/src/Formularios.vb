Imports System.Data.OleDb
Imports Utilidades

''' <summary>Ventana de espera mientras el hilo prepara el listado; Cerrar la quita (la llaman al acabar el hilo).</summary>
Public Class frmEspera
    Inherits Form
    Private WithEvents tmrEspera As New Timer With {.Interval = 60, .Enabled = True}
    Private progreso As New ProgressBar With {.Dock = DockStyle.Fill}
    Private _fin As Boolean

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String)
        Me.New(con, posicion, tamaño, _col, _tam, _idioma, True)
    End Sub

    Sub New(con As OleDbConnection, posicion As Point, tamaño As Size, _col As Colorear, _tam As Redimensionar, _idioma As String, _fin As Boolean)
        Me._fin = _fin
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Location = posicion
        Size = tamaño
        Controls.Add(progreso)
        If _col IsNot Nothing Then _col.ColorearFormulario(Me)
    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            If _fin Then Cerrar() Else progreso.Value = 0
        Else
            progreso.Value += 10
        End If
    End Sub

    Friend Sub Cerrar()
        tmrEspera.Enabled = False
        Close()
    End Sub
End Class

''' <summary>Visor de los listados (ReportViewer).</summary>
Public Class frmGrafico
    Inherits Form
    Friend WithEvents ReportViewer1 As New Microsoft.Reporting.WinForms.ReportViewer With {.Dock = DockStyle.Fill, .Name = "ReportViewer1"}

    Public Sub New()
        Controls.Add(ReportViewer1)
    End Sub
End Class

''' <summary>Aviso de que el listado no tiene datos.</summary>
Public Class frmNoHayDatos
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Size = New Size(300, 200)
    End Sub
End Class

''' <summary>Stand-in de la impresora de tickets (envío directo de texto a la cola de Windows, que aquí no hay):
''' guarda lo que se habría impreso en Impresos (impresora, texto).</summary>
Public Class RawPrinterHelper
    Public Shared ReadOnly Impresos As New List(Of KeyValuePair(Of String, String))

    Public Shared Function SendStringToPrinter(impresora As String, texto As String) As Boolean
        Impresos.Add(New KeyValuePair(Of String, String)(impresora, texto))
        Return True
    End Function
End Class
