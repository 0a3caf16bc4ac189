' Main stock form code that lays out two hidden side panels and reacts to its shortcut buttons.
' Most buttons open a stock screen for a fixed option, passing the button's caption as the title.
' The movements button first calls CheckLicense and either blocks the user or opens the movements
' window. The order listing opens the auxiliary backup connection, asks for a sort order, builds
' the report from stock, and closes the connection again. Other handlers restart an executable and
' show the assembly name.
Imports System.IO
Imports Listados_Principal
Imports Avisos
Imports Core

Partial Public Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    Private Sub LayoutPanels()

        ' Both panels take fr_menu's size and sit side by side with 8-pixel gaps. For example, if
        ' fr_menu is 200 wide, frEntradas starts at X = 8 + 200 + 8 = 216.
        frConsInterno.Size = fr_menu.Size
        frConsInterno.Location = New Point(8, 8)
        frConsInterno.Visible = False

        frEntradas.Size = fr_menu.Size
        frEntradas.Location = New Point(frConsInterno.Location.X + frConsInterno.Width + 8, 8)
        frEntradas.Visible = False

        ' Or, not OrElse, so every profile flag is evaluated. If any one is set, the internal
        ' button becomes visible. If none are, its visibility is left unchanged here.
        If (
            (UsuarioActual.perfil.pantalla_stock_entrada) Or (UsuarioActual.perfil.pantalla_stock_reparar) Or (UsuarioActual.perfil.pantalla_stock_pruebas) Or
            (UsuarioActual.perfil.pantalla_stock_salida_convector) Or
            (UsuarioActual.perfil.pantalla_stock_salida_caldera) Or (UsuarioActual.perfil.pantalla_stock_expedido) Or
            (UsuarioActual.perfil.pantalla_stock_reparado) Or
            (UsuarioActual.perfil.pantalla_stock_reparando) Or (UsuarioActual.perfil.pantalla_stock_pruebas_fallidas) Or
            (UsuarioActual.perfil.pantalla_stock_interno)) Then
            cmdCInterno.Visible = True
        End If

    End Sub

#Region "Accesos Directos a Pantalla"
    Private Sub ReportsButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        ' The modal result is stored but not used. Numeric option 1 selects the screen variant, as
        ' the enum value does in the products handler.
        Dim frmBase As New frmStockBase(1, Button8.Text)
        Dim dltar As DialogResult = frmBase.ShowDialog
    End Sub
    Private Sub InventoryButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        Dim frmBase As New frmStockBase(2, Button7.Text)
        Dim dltar As DialogResult = frmBase.ShowDialog
    End Sub
    Private Sub ProductsButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click
        Dim frmBase As New frmStockBase(OpcionesStock.CalderasListas, Button6.Text)
        frmBase.ShowDialog()
    End Sub
    Private Sub MovementsButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        ' When CheckLicense returns True, the expired-module dialog is shown modally and the main
        ' form is then closed. Otherwise the movements window is obtained through
        ' frmMovimientos.Instance and shown modelessly.
        If CheckLicense() Then
            Dim frm As New Avisos.frmModCaducado(AppState.MainConnection, AppState.LookupTable, AppState.LookupKey, AppState.Resizer, AppState.ConfigPath)
            Dim dlRes As Windows.Forms.DialogResult = frm.ShowDialog
            Me.Close()
        Else
            Dim frmBase As frmMovimientos = frmMovimientos.Instance(False, Button5.Text)
            frmBase.Show()
        End If
    End Sub
    Private Sub OrderListClick(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        '---------------------------------------------------------------------------
        'pasamos la conexion monitor de Listados, que es una conexion auxiliar para 
        'reutilizar los DTL, cada vez q se ejecuta la consulta del la clase generales
        'crea un nuevo DTL con lo q se hace un DTL cada vez, se podria solucionar si instanciamos el inf
        'desde aqui con la conexion y pasamos algo instanciado de la clase Generales.
        '---------------------------------------------------------------------------
        Dim frmO As New frmOrdenListado(OpcionesStock.Principal, _connection._conexion, AppState.LookupTable, AppState.LookupKey, AppState.Resizer)
        'habilitamos la conexion auxiliar
        AppState.BackupConnection.Open()

        'pasamos la conexion monitor de listados
        Dim _monitorListados As New Utilidades.ConexionBD(AppState.BackupConnection)
        ' The DialogResult is converted to Int16. 0 equals DialogResult.None, so the report is
        ' built only when the dialog ends with that value, not on OK (1) or Cancel (2).
        Dim res As Int16 = frmO.ShowDialog

        If res = 0 Then
            'creamos la clase de listados sin cargar informes
            '------ CLASE GENERALES---------------------------
            Dim Lgenerales As New Generales(_connection, _monitorListados, AppState.Colorizer, AppState.Resizer, AppState.ConfigPath, AppState.CurrentLocale, False)
            'CONSULTA GENERAL
            Lgenerales.CrearListadoProductos_DesdeStock(, OpcionesStock.Principal, OpcionesStocklistado.Principal, 0, , True, frmO.orden)
        End If
        ' The auxiliary connection opened before the dialog is closed here whether or not the
        ' report ran.
        AppState.BackupConnection.Close()
    End Sub

#End Region

    Private Sub RestartApplication(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAsistenteIA.Click
        Dim rutaExe As String = Application.StartupPath & ""
        If File.Exists(rutaExe) Then
            Dim nombreProceso As String = ""
            Dim procesos As Process() = Process.GetProcessesByName(nombreProceso)
            Dim argumentos As String
            Dim proceso As Process
            ' Each matching process is killed and awaited. An exception from one process is
            ' swallowed so the loop still reaches the rest.
            For Each p As Process In procesos
                Try
                    p.Kill()
                    p.WaitForExit()
                Catch ex As Exception
                End Try
            Next
            ' A one-second pause separates the kills from the new start.
            System.Threading.Thread.Sleep(1000)
            argumentos = ""
            proceso = New Process()
            proceso.StartInfo.FileName = rutaExe
            proceso.StartInfo.Arguments = argumentos
            Dim iniciado As Boolean = proceso.Start()
        End If
    End Sub

    Private Sub ShowAssemblyName(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImagenTitulo.Click

        ' Clicking the title image shows the running assembly's simple name, without version or
        ' culture.
        AssemblyNameLabel.Text = System.Reflection.Assembly.GetExecutingAssembly().GetName.Name

        AssemblyNameLabel.Visible = True

    End Sub

End Class
