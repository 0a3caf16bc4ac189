' Clases de otras partes que no están en este repositorio (Ticket, EnvioMensajes; la impresora Ticket.Imprimir
' está en stubs/PartesAusentes) y los ajustes de la
' aplicación (My.Settings), con solo lo que esta parte usa.

Namespace My
    ''' <summary>Los ajustes que lee frmClientesConDeuda: el formato de las fechas de sus pagos y si muestra el teclado táctil (los _Local, con un servidor o base local).</summary>
    Friend NotInheritable Class MySettings
        Public Property Autorizacion_Cobro As String = "dd/MM/yyyy"
        Public Property Autorizacion_Cobro_Local As String = "dd/MM/yyyy"
        Public Property MostrarBotonTecladoTactil As Boolean
        Public Property MostrarBotonTecladoTacti_Local As Boolean
    End Class

    Friend Module MySettingsProperty
        Friend ReadOnly Settings As New MySettings
    End Module
End Namespace

Namespace Global.Ticket
    ''' <summary>Aviso de que el puesto no tiene impresora de tickets; se cierra sin configurar ninguna.</summary>
    Public Class frmAvisoImpresora
        Inherits Form
        Public Sub New(conexion As OleDb.OleDbConnection, empresa As String, tienda As String, tamaño As Utilidades.Redimensionar, usuario As String)
        End Sub
    End Class

End Namespace

Namespace Global.EnvioMensajes
    ''' <summary>El envío de un mensaje al cliente de una deuda: la ventana, con el título dado.</summary>
    Public Class frmMensaje
        Inherits Form
        Public ReadOnly Cliente As Integer
        Public Sub New(conexion As OleDb.OleDbConnection, usuario As String, contraseña As String, tamaño As Utilidades.Redimensionar, version As String, cliente As Integer, titulo As String)
            Me.Cliente = cliente
            Text = titulo
        End Sub
    End Class
End Namespace
