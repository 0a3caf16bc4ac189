Public Class ComprobacionesInicioTests
    Inherits PruebaConBaseDatos

    ''' <summary>
    ''' Al arrancar en una base nueva: la comprobación de 006 pregunta en segundo plano al servidor de licencias,
    ''' que la rechaza, y la de 012 apunta en USUAPP el primer día de actualización (mañana), sin aviso hoy.
    ''' </summary>
    <Fact>
    Public Sub AlArrancarSePreguntaAlServidorYSeApuntaElDiaDeActualizacion()
        Dim servidor = ServidorLicencias.Iniciar(Global.My.Settings.ServidorLicencias)
        Try
            Assert.True(Inicio.Programa.ComprobacionesDeInicio(cn).Join(20000))
            Assert.NotEmpty(ServidorLicencias.Peticiones)
            Assert.Equal(Date.Now.AddDays(1).ToString("dd/MM/yyyy"), Leer("SELECT FECHAACTUALIZACION FROM USUAPP"))
            Assert.Empty(Application.OpenForms)
        Finally
            servidor.Stop()
            Dim peticion As String = Nothing
            While ServidorLicencias.Peticiones.TryDequeue(peticion)
            End While
        End Try
    End Sub
End Class
