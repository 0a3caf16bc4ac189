' Keeps the form's layout in step with its size and reads disk and processor text from a local
' database. After a resize, and after a window-state change that matches a value read from an
' embedded resource, the form captures the size it reached. It then snaps back to the stored base
' size and passes both sizes to Core.AppState.Resizer.CambiarTamaño. Whatever size results becomes
' the new base in _baseWidth/_baseHeight, which both handlers share. ObtenerDisco_Procesador opens
' an OleDb connection on a path under the startup folder and reads two columns.
Imports System.Data.OleDb
Imports System.Text
Imports Utilidades.PanelTactil
Imports Utilidades.BotonAyuda
Imports Utilidades.Voz
Imports Utilidades.Buscar
Imports Utilidades
Imports Stock.My.Resources
Imports Utilidades.ConfRegional
Imports Utilidades.Avisos
Imports Utilidades.Pedidos
Imports Utilidades.Listados_Principal

Partial Public Class frmPrincipalTPV
    Inherits System.Windows.Forms.Form

    Private Sub OnFormResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Capture the size the user reached before the reset below overwrites it.
        Dim Width As Double = Me.Width
        Dim Height As Double = Me.Height

        ' Restoring the base lets the resizer scale from the old size, e.g. from base 800x600 to a
        ' dragged 1000x750.
        Me.Width = CInt(_baseWidth)
        Me.Height = CInt(_baseHeight)
        Core.AppState.Resizer.CambiarTamaño(Me, _baseWidth, _baseHeight, Width, Height, (Core.EmbeddedResourceReader.ReadInt32(6804) <> 0))

        ' Whatever size the resizer leaves becomes the reference for the next resize.
        _baseWidth = Me.Width
        _baseHeight = Me.Height
    End Sub

    Private Sub OnFormStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Other Resize events pass through untouched; matching ones get the same reset-and-rescale
        ' as OnFormResize.
        If CInt(Me.WindowState) = Core.EmbeddedResourceReader.ReadInt32(6808) Then

            Dim lngWidth As Double = Me.Width
            Dim lngHeigth As Double = Me.Height

            Me.Width = CInt(_baseWidth)
            Me.Height = CInt(_baseHeight)
            Core.AppState.Resizer.CambiarTamaño(Me, _baseWidth, _baseHeight, lngWidth, lngHeigth, (Core.EmbeddedResourceReader.ReadInt32(6812) <> 0))

            _baseWidth = Me.Width
            _baseHeight = Me.Height

        End If

    End Sub

    ''' <summary>
    ''' Both outputs are cleared first, so they stay empty when the query returns no rows.
    ''' </summary>
    Public Sub ObtenerDisco_Procesador(ByRef disco As String, ByRef procesador As String)

        disco = ""
        procesador = ""

        '------ Declaro cadena de conexión ------------------------
        Dim strConexion As String = Core.StringPool.GetString(16478) + Application.StartupPath + Core.StringPool.GetString(16571)

        '------ Creo conexión a la BD, y la abro ------------------------
        Dim CN As New OleDbConnection(strConexion)
        ' If Open throws, the exception reaches the caller and the Try block is never entered.
        CN.Open()
        Try

            '------ Declaro y creo objeto consultas ------------------------
            Dim Consultas As New Utilidades.ConexionBD(CN)

            '------ Obtener datos  ------------------------
            Dim DTR As DataTableReader = Consultas.ConsultaBD_DataTableReader(Core.StringPool.GetString(28664))

            ' Only the first row is read; any further rows are ignored.
            If DTR.Read = True Then

                '------ Asignar valores leidos ------------------------
                disco = CStr(DTR(Core.StringPool.GetString(28725)))
                procesador = CStr(DTR(Core.StringPool.GetString(28736)))

            End If

            '------ Cerrar conexion y DataTableReader ------------------------
            DTR.Close()
        Finally
            ' Runs even when the query or the CStr conversions throw.
            CN.Close()
        End Try

    End Sub


End Class
