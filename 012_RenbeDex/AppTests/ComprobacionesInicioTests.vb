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

    ''' <summary>En un día de actualización (el contador en 90) el arranque muestra el aviso con la dirección de la web.</summary>
    <Fact>
    Public Sub EnUnDiaDeActualizacionSeAvisaConLaDireccionDeLaWeb()
        Ejecutar("INSERT INTO USUAPP (VERSIONACTUAL, INTENTOSACTUALIZCION) VALUES (90, 0)")
        Dim web As String = Nothing
        AlAbrir(Of RenbeDex.frmActualizacion)(Sub(f) web = f.lblWeb.Text)
        Dim servidor = ServidorLicencias.Iniciar(Global.My.Settings.ServidorLicencias)
        Try
            Assert.True(Inicio.Programa.ComprobacionesDeInicio(cn).Join(20000))
        Finally
            servidor.Stop()
            Dim peticion As String = Nothing
            While ServidorLicencias.Peticiones.TryDequeue(peticion)
            End While
        End Try
        Assert.Equal("https://www.codice.com", web)
        Assert.Equal(1L, CLng(Leer("SELECT INTENTOSACTUALIZCION FROM USUAPP")))
    End Sub
End Class
