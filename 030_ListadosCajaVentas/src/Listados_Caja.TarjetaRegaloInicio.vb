' Builds the gift card listing by loading data on a second Listados_Caja instance in a background
' thread, while a wait form stays open until loading ends and the report is shown.
Imports System.Data.OleDb
Imports System.Threading
Imports System.Data.SqlClient

Imports Utilidades

Partial Public Class Listados_Caja

#Region "Tarjeta Regalo Array Metodo"

#Region "parametros"


#End Region

    Public Sub CrearListadoTarjetaRegalo(ByVal desde As DateTime, ByVal hasta As DateTime, ByVal tiendaSel As String)
        Me.Desde = desde
        Me.Hasta = hasta
        Me.List_Completo = List_Completo
        Me.tiendaSel = tiendaSel
        Me.Resumido = Resumido

        ' The loader gets its own instance with the same connections and wait-form settings, plus
        ' the requested range and store.
        mCargarDatos = New Listados_Caja(conexion, conexionInformes, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, tipo_Programa, migracion)
        mCargarDatos.Desde = desde
        mCargarDatos.Hasta = hasta
        mCargarDatos.tiendaSel = tiendaSel

        mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoTarjetaRegalo)
        mThreadCarga.Start()

        Dim FormEspera As New frmEspera(conexion, posicionEspera, tamañoEspera, colorEspera, tamEspera, idiomaTrad, False)
        FormEspera.Show()
        Dim msgList As Boolean = True
        ' Polls the thread, pumping messages so the wait form stays responsive, and closes the
        ' form on the pass that finds the thread finished.
        Do
            msgList = mThreadCarga.IsAlive
            Application.DoEvents()
            If msgList = False Then
                FormEspera.Cerrar()
            End If

        Loop While msgList

        ' Runs only after the loading thread has ended.
        MostrarReport(M0_mensaje(47970), "")
    End Sub

#End Region


End Class
