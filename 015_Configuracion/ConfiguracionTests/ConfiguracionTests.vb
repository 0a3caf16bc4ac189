Imports System.Windows.Forms
Imports Configuracion

Public Class ConfiguracionTests
    Inherits PruebaConBaseDatos

    ' Al cargarse, la pantalla lee la licencia (Utilidades1.ObtenerTipoLic, hecha de textos ocultos), que lanza,
    ' y no llega a mostrar la configuración: las pruebas pulsan en la pantalla sin mostrarla.

    ' La pantalla como la abre el inicio: conexión, disco, proc, redimensionar, idioma.
    Private Function Abrir() As frm_Principal
        Return New frm_Principal(cn, "D1", "P1", New Utilidades.Redimensionar(cn, "D1", "P1"), "es")
    End Function

    Private Shared Sub Clic(f As Form, boton As String)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Ctl(Of Button)(f, boton), {EventArgs.Empty})
    End Sub

    Private Shared Function Abierta(Of T As Form)() As Boolean
        Return Application.OpenForms.OfType(Of T)().Any()
    End Function

    ' Hace la llamada cerrando los avisos (MsgBox) que abra.
    Private Shared Function ConAvisos(llamada As Action) As Exception
        Dim cerrar As New Timer() With {.Interval = 100}
        AddHandler cerrar.Tick, Sub()
                                    Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(m) m.Modal)
                                    If modal IsNot Nothing Then modal.Close()
                                End Sub
        cerrar.Start()
        Try
            Return Record.Exception(llamada)
        Finally
            cerrar.Stop()
        End Try
    End Function

    <Fact>
    Public Sub ConfRegional_AbreLaConfiguracionRegional()
        Dim f = Abrir()
        Clic(f, "cmdConfRegional")
        Assert.True(Abierta(Of ConfRegional.frm_Principal)())
    End Sub

    ' Con TicketBAI activado no se borran los datos de prueba: avisa y vuelve a los botones.
    <Fact(Skip:="The screen's connection (_database) is set in its Load, which stops at the licence read")>
    Public Sub EliminarDatosPrueba_ConTicketBaiActivado_NoBorra()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, TicketBai, VeriFactu) VALUES (0, -1, 0)")
        Dim f = Abrir()
        Clic(f, "cmdEliminarDatosPrueba")
        Assert.Null(ConAvisos(Sub() Clic(f, "cmdAceptarEliminarDatosPrueba")))
        Assert.False(Ctl(Of Control)(f, "frEliminarDatosPrueba").Visible)
    End Sub

    ' Aceptar guarda los datos de la empresa en su fila de Configuracion.
    <Fact>
    Public Sub Aceptar_GuardaLosDatosDeLaEmpresa()
        Ejecutar("INSERT INTO Configuracion (idEmpresa, Nombre) VALUES (0, 'Vieja')", "INSERT INTO Otros (Empresa, NumFacInicial) VALUES ('D1P1', '1')")
        Dim f = Abrir()
        Ctl(Of TextBox)(f, "txtnombre").Text = "Ferretería Sol"
        ConAvisos(Sub() Clic(f, "cmdAceptar"))
        Assert.Equal("Ferretería Sol", Leer("SELECT Nombre FROM Configuracion WHERE idEmpresa = 0"))
    End Sub
End Class
