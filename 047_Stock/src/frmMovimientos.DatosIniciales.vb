' Sets numDecimales from the first row of a database query when the form loads its initial data,
' and routes the listed buttons: the exit button closes the form, and each of the other nine
' passes itself to CrearYColocarBoton.
Partial Public Class frmMovimientos

    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosIniciales()

        Dim drd As DataTableReader = _database.ConsultaBD_DataTableReader(Core.StringPool.GetString(7564))

        If drd.Read Then

            ' IIf evaluates both branches, so the embedded fallback is read even when the column
            ' holds a value.
            numDecimales = CInt(IIf(IsDBNull(drd(Core.StringPool.GetString(7631))), Core.EmbeddedResourceReader.ReadInt32(5244), drd(Core.StringPool.GetString(7631))))

        End If

        ' With no row, numDecimales keeps its previous value.
        drd.Close()


    End Sub


#Region "Controles Interface gráfico"

    Private Sub CloseForm(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub PlaceButtonOnClick(sender As Object, e As EventArgs) Handles cmdBajaConsumo.Click, cmdDevConsumo.Click, cmdTraspasos.Click, cmdDevProv.Click, cmdInventarios.Click, cmdRegularizaciones.Click, cmdDevVentas.Click, cmdVentas.Click, cmdEntradas.Click
        CrearYColocarBoton(CType(sender, Button))
    End Sub


#End Region

End Class
