Imports Listados_Caja_Ventas

Public Class ListadosCajaVentasTests

    ' El conjunto de datos de los listados de caja: sus tablas, y filas nuevas que guardan y devuelven cada valor por su
    ' columna (los nombres de las columnas son textos ocultos, vacíos aquí).
    <Fact>
    Public Sub InformesDataSet_UnaFilaNuevaGuardaSusValores()
        Dim ds As New InformesDataSet
        Dim fila = ds.Informes.NewInformesRow()
        fila.Texto1 = "Caja 1"
        fila.Numerico1 = 25.5
        ds.Informes.Rows.Add(fila)
        Dim leida = CType(ds.Informes.Rows(0), InformesDataSet.InformesRow)
        Assert.Equal("Caja 1", leida.Texto1)
        Assert.Equal(25.5, leida.Numerico1)
        Assert.Equal({"Informes", "ListadosTemporal", "SubInformes", "SubInformes2"}, ds.Tables.Cast(Of DataTable)().Select(Function(t) t.TableName))
    End Sub

End Class
