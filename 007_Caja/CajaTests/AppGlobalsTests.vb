Imports App

''' <summary>
''' Lo que la caja guarda en AppGlobals (App.AppGlobals) sobre una base nueva: los importes a dos decimales y el usuario
''' que las opciones de la caja leen del maestro.
''' </summary>
Public Class AppGlobalsTests
    Inherits PruebaConBaseDatos

    ' El impuesto de cada línea se trunca a céntimos: un importe que ya los tiene no pierde ninguno.
    <Fact>
    Public Sub TruncarADosDecimalesNoPierdeUnCentimo()
        Assert.Equal(0.29, AppGlobals.TruncateToTwoDecimals(0.29))
    End Sub

    ' Las opciones de la caja (PantallaInicial) leen del maestro el usuario (texto2) cuando valortexto es T o F.
    <Fact>
    Public Sub LasOpcionesLeenElUsuarioDelMaestro()
        Ejecutar("INSERT INTO maestro (numaso, codvar, valortexto, texto2) VALUES (0, 10, 'T', 'Ana')")
        Try
            AppGlobals.LoadMigrationSettings(New Utilidades.ConexionBD(cn))
            Assert.Equal("Ana", AppGlobals.CurrentUser)
            Assert.True(AppGlobals.InsertFlag)
        Finally
            ' Las grabaciones de la caja toman estos valores: las demás pruebas los quieren vacíos.
            AppGlobals.CurrentUser = "" : AppGlobals.InsertFlag = False
        End Try
    End Sub
End Class
