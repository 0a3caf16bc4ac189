''' <summary>
''' Help query window that the help controls open when they have no IdAudio. Written from its call
''' frmConsultas.Instance(botonAyuda, tipoProgramaAyuda, nomPrograma).Show(): one window at a time,
''' showing the button, the type of program and the program the help is asked for.
''' </summary>
Public Class frmConsultas
    Inherits Form

    Private Shared _instancia As frmConsultas
    Private ReadOnly lblAyuda As New Label With {.Dock = DockStyle.Fill}

    Public Property BotonAyuda As String
    Public Property TipoProgramaAyuda As String
    Public Property NomPrograma As String

    Private Sub New()
        Text = "Consultas"
        Controls.Add(lblAyuda)
    End Sub

    Public Shared Function Instance(botonAyuda As String, tipoProgramaAyuda As String, nomPrograma As String) As frmConsultas
        If _instancia Is Nothing OrElse _instancia.IsDisposed Then _instancia = New frmConsultas
        _instancia.BotonAyuda = botonAyuda
        _instancia.TipoProgramaAyuda = tipoProgramaAyuda
        _instancia.NomPrograma = nomPrograma
        _instancia.lblAyuda.Text = nomPrograma & vbCrLf & tipoProgramaAyuda & vbCrLf & botonAyuda
        Return _instancia
    End Function
End Class
