' Loads the debt voice-alert settings from the variables table into form fields, and handles the
' exit button and form closing.
Imports System.Data.SqlClient
Imports Utilidades.Mensajes
Imports Utilidades.ConversionesTipos
Imports Utilidades
Imports Utilidades.PropiedadesSistema
Imports ClientesConDeuda.Varios
Imports LocucionVoz.LocucionVoz
Imports LocucionVoz.Varios
Partial Public Class frmClientesConDeuda
    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosIniciales()
        Dim drConsulta As DataTableReader

        drConsulta = Holders.AppState.Database2.ConsultaBD_DataTableReader(Traducir("SELECT * FROM variables"))
        ' Only the first row is used; an empty table leaves both fields unchanged.
        If drConsulta.Read Then
            ' A NULL limit falls back to 30.
            DeudaLimiteVoz = CDec(IIf(IsDBNull(drConsulta.Item("LimiteVozDeudas")), 30, drConsulta.Item("LimiteVozDeudas")))
            ' A NULL flag means off, since 0 converts to False.
            vozDeudaActiva = CBool(IIf(IsDBNull(drConsulta.Item("vozDeudaActiva")), 0, drConsulta.Item("vozDeudaActiva")))
        End If
    End Sub

    Private Sub HandleExitClick(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Close()
    End Sub

    Private Sub HandleFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' On closing, the default instance is set to the form held by
        ' Holders.ClientesConDeudaFormHolder.
        _defaultInstance = Holders.ClientesConDeudaFormHolder.Form
    End Sub
End Class
