' Lists the zip backups in the Backups folder under the startup path and restores a chosen one.
' Loading fills the grid. Clicking a row records its index and name and shows a confirmation
' panel. Accepting first saves the current base file to BackupsAdv, then copies the chosen backup
' over it. The two form fields carry that state from the click to the accept handler.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Public Class Form1
    Dim rowSelected As Long = -1
    Dim rutaArchivoACopiar As String = ""

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub


    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call CargarArchivos()
    End Sub

    Public Sub CargarArchivos()

        Dim listaArchivos As New List(Of String)
        Dim ruta As String = Application.StartupPath & "\Backups\"
        Dim nuevaFila As Long
        ' Only files directly in Backups with a .zip extension are read. GetFiles fails if the
        ' folder is missing.
        For Each archivo As String In My.Computer.FileSystem.GetFiles(ruta, FileIO.SearchOption.SearchTopLevelOnly, "*.zip")
            ' The match ignores case.
            If Not archivo.ToLower.Contains("adv") Then
                listaArchivos.Add(archivo)
            End If
        Next

        For Each rutaArchivo As String In listaArchivos
            Dim infoAr As FileInfo = My.Computer.FileSystem.GetFileInfo(rutaArchivo)

            ' Rows.Add returns the new row's index, which the next lines use to fill its cells.
            nuevaFila = grid.Rows.Add
            grid.Rows.Item(nuevaFila).Cells("Nombre").Value = System.IO.Path.GetFileName(rutaArchivo)
            grid.Rows.Item(nuevaFila).Cells("ruta").Value = rutaArchivo
            ' Day and time both come from the file's last write time, split into separate columns.
            grid.Rows.Item(nuevaFila).Cells("Dia").Value = Format(infoAr.LastWriteTime, "dd/MM/yyyy")
            grid.Rows.Item(nuevaFila).Cells("Hora").Value = Format(infoAr.LastWriteTime, "HH:mm:ss")
        Next
    End Sub


    Private Sub grid_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid.CellClick
        ' Clicking a header gives a RowIndex of -1, which leaves rowSelected at -1, meaning no row
        ' is chosen.
        If e.RowIndex > -1 Then
            rowSelected = e.RowIndex
            ' This holds only the file name from the Nombre column. The full path is read from the
            ' hidden "ruta" column when copying.
            rutaArchivoACopiar = grid.Rows(rowSelected).Cells("Nombre").Value
            Label1.Text = "¿Desea copiar la base de datos al sistema para recuperar los datos al día " & grid.Rows(rowSelected).Cells("Dia").Value
            Panel1.Visible = True
        End If
    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        If rowSelected > -1 Then
            Dim archivoACopiar As String = rutaArchivoACopiar

            ' The file name must contain "["; names without it are not restored. For
            ' example, "Datos[copia].zip" becomes "Datos".
            Dim y As Long = archivoACopiar.IndexOf("[")
            If y < 0 Then
                MsgBox("El archivo seleccionado no es una copia de seguridad válida", MsgBoxStyle.Exclamation, "Restaurar BD")
                Exit Sub
            End If
            archivoACopiar = archivoACopiar.Substring(0, y)

            ' The current base file is kept only when it exists. Passing True to CopyFile replaces
            ' any earlier "[Antes de restaurar]" copy, so only the latest pre-restore state
            ' survives.
            If File.Exists(Application.StartupPath & "\Backups\" & archivoACopiar & ".zip") Then
                My.Computer.FileSystem.CopyFile(Application.StartupPath & "\Backups\" & archivoACopiar & ".zip", Application.StartupPath & "\BackupsAdv\" & archivoACopiar & "[Antes de restaurar].zip", True)
            End If
            ' The source is the full path from the ruta column. The destination name has no "[",
            ' so it never matches the selected backup itself.
            My.Computer.FileSystem.CopyFile(grid.Rows(rowSelected).Cells("ruta").Value, Application.StartupPath & "\Backups\" & archivoACopiar & ".zip", True)
            MsgBox("La base de datos se ha copiado al sistema exitosamente y los datos serán recuperados al día organizado", MsgBoxStyle.Information, "BD restaurada")
            ' The form closes after a successful restore. No further selection is possible in this
            ' instance.
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ' Hiding the panel leaves rowSelected and the stored name unchanged.
        Panel1.Visible = False
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub
End Class
