' Aviso que CompruebaAz muestra tras la respuesta del servicio de licencias: el texto recibido y un botón para cerrar.
Public Class frmMensajeRegistro
    Inherits Form

    Public Sub New(texto As String)
        Dim lblMensaje As New Label With {.Text = texto, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Dim btnAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Controls.Add(lblMensaje)
        Controls.Add(btnAceptar)
        AcceptButton = btnAceptar
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
    End Sub

End Class

' Aviso de renovación: muestra la nueva fecha de caducidad.
Public Class frmMensajeRenovacion
    Inherits frmMensajeRegistro

    Public Sub New(fecha As String)
        MyBase.New(fecha)
    End Sub

End Class
