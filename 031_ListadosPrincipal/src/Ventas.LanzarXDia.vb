' Runs the sales-by-day listing on a background thread and keeps a waiting form responsive until
' that thread ends.
Partial Public Class Ventas

    Public Sub CrearListadoVentasXDia(_desde As Date, _hasta As Date)

        ' The worker thread gets its own Ventas instance, which is given the date range and shop
        ' selection before it starts.
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf mCargarDatos.CrearListadoVentasXDia))
        mThreadCarga.Start()

        'ENTRO EN EL BUCLE DE ESPERA
        Dim f As frmEspera = New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        f.Show()
        Dim ventasFin As Boolean = True
        ' Each pass checks IsAlive and pumps messages with DoEvents; the form closes on the pass
        ' that sees the thread ended.
        Do
            ventasFin = mThreadCarga.IsAlive
            Application.DoEvents()

            If Not ventasFin Then
                'CERRAMOS Y RECOGEMOS LOS VALORES
                f.Cerrar()
            End If
        Loop While ventasFin

    End Sub

End Class
