' Checks that the team-change window, created as the startup creates the CambioEquipo part, sends
' nothing to the licence server while the e-mail has no valid form.
Imports msCounter

Public Class MsCounterTests
    ''' <summary>La ventana como la abre el arranque (Inicio CambioEquipo).</summary>
    Private Shared Function Ventana(ByVal c As OleDb.OleDbConnection) As frmCambioEquipo
        ' AbrirParte builds the form from the CambioEquipo row of Partes, passing utilidades, bd,
        ' disco, proc and tamaño to the constructor.
        Return CType(Inicio.Programa.AbrirParte("CambioEquipo", c), frmCambioEquipo)
    End Function

    <Fact>
    Public Sub ElCambioDeEquipoNoEnviaNadaSinUnEmailValido()
        Dim c = NuevaBase()
        Ejecutar(c, "INSERT INTO Variable (Nombre, Texto) VALUES ('Asesor', 'Ana')")
        Dim servidor = ServidorLicencias.Iniciar(Global.My.Settings.ServidorLicencias)
        Try
            Dim f = Ventana(c)
            f.Show()
            f.txtEmail.Text = "sin arroba"
            Responder(DialogResult.OK)
            f.cmdEnvio.PerformClick()
            Assert.Empty(ServidorLicencias.Peticiones)
            f.Close()
        Finally
            ' Runs in Finally so a failed assertion still stops the server.
            servidor.Stop()
        End Try
    End Sub
End Class
