' Declares a private record of message fields and a timer handler that awaits a grid refresh on
' each tick.
Imports Utilidades
Imports System.Object

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Private Class MensajeAzureCola
        Public Id As Long
        Public DeliveryCount As Integer
        Public Texto As String
        Public PopReceipt As String
        Public NextMessageId As String
        Public NextPopReceipt As String
        Public Fecha As String
        Public Hora As String
    End Class

    ''' <summary>
    ''' Async Sub fits the Tick handler's signature; the handler returns at the Await, and
    ''' exceptions from the refresh surface on the form's synchronization context.
    ''' </summary>
    Private Async Sub tmrActualizarAzure_Tick(sender As Object, e As EventArgs) Handles tmrActualizarAzure.Tick
        Await ActualizarGrillaAzureAsync()
    End Sub
End Class
