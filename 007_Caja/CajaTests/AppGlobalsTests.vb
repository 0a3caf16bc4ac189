Imports App

''' <summary>
''' Lo que la caja guarda en AppGlobals (App.AppGlobals) sobre una base nueva: los importes a dos decimales.
''' </summary>
Public Class AppGlobalsTests
    Inherits PruebaConBaseDatos

    ' El impuesto de cada línea se trunca a céntimos: un importe que ya los tiene no pierde ninguno.
    <Fact>
    Public Sub TruncarADosDecimalesNoPierdeUnCentimo()
        Assert.Equal(0.29, AppGlobals.TruncateToTwoDecimals(0.29))
    End Sub
End Class
