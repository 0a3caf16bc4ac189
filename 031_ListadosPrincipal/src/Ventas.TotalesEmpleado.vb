' Builds the per-employee sales totals summary on a worker thread. A fresh Ventas instance gets
' the date range and selected store, runs its parameterless method of the same name, and a wait
' form stays open until that thread ends.
Imports System.Windows.Forms
Imports UtilidadesNet
Imports Listados_Caja_Ventas
Imports System.Data.SqlClient


Partial Public Class Ventas

    Sub crearInformeResumenVentasTotalesPorEmpleado(_desde As Date, _hasta As Date)
        mCargarDatos = New Ventas(bd, bdInformes, Principal.col, tamEspera, idiomaTrad, Principal.tipo_programa, False)
        ' The range and store must be set before the thread starts.
        mCargarDatos.desde = _desde
        mCargarDatos.hasta = _hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.crearInformeResumenVentasTotalesPorEmpleado)
        mThreadCarga.Start()
        Dim frmEspera As New frmEspera(Principal.con, Principal.posicionEspera, Principal.tamañoEspera, Principal.col, Principal.tam, Principal.idioma, False)
        frmEspera.Show()
        Dim estado As Boolean = True
        ' DoEvents keeps the UI responsive while polling; the wait form closes once the thread is
        ' no longer alive.
        Do
            estado = mThreadCarga.IsAlive
            Application.DoEvents()
            If Not estado Then
                frmEspera.Cerrar()
            End If
        Loop Until estado = False
    End Sub

End Class
