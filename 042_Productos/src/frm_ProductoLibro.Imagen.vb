' Handles the book-product form's image, colour, numeric-entry and barcode events, and reloads
' product data after a save. Most edit handlers call ModoCambios only when both FlagTwo and
' FlagOne are set. Chosen image paths and colour values are kept in the PictureBox Tag properties
' next to what is displayed. The license check and the closing handler both reset DefaultInstance
' to the holder's BookProductForm.
Imports System.Data.OleDb
Imports Utilidades
Imports System.IO

Partial Public Class frm_ProductoLibro
    Inherits Form

    Sub SaveProduct()
        Dim Consulta As String
        ' Marks the product with code LongValue1 as updated, then removes its ProductoFamilias
        ' rows, before the grid reload so the reloaded grid reflects both changes.
        Consulta = "Update Productos set Actualizado=" & DatabaseHelper.FormatoBDTexto(DatabaseHelper.Actualizado) & " where Codigo=" & LongValue1
        DatabaseHelper.Update_BD_Local("Productos", Consulta, PendingTextValue, FlagThree, "Codigo=" & LongValue1, DatabaseHelper.TieneTransacciones, "", "", "", LongValue2)
        DatabaseHelper.Delete_BD_Local("ProductoFamilias", PendingTextValue, FlagThree, "Codigo=" & LongValue1)
        Dim v_Click As Boolean = DatabaseHelper.TieneTransacciones
        ' The transaction flag is read only after the update and delete have run, and it is passed
        ' to the grid loader.
        MainForm.cargarGridProductos(Connection, grid_Productos, ProductBindings, False, v_Click, ActualizarCoste, ActualizarPVP, ActualizarStock)
        MostrarProducto()
    End Sub
    Private Sub OnColorButtonClick(sender As Object, e As EventArgs) Handles lblEjemploColor.Click, picColor.Click
        ChooseColor()
    End Sub
    Private Sub ChooseColor()
        Dim colorDlg As New ColorDialog
        Dim Result As DialogResult
        Result = colorDlg.ShowDialog
        If Result = Windows.Forms.DialogResult.OK Then
            ' ToArgb gives a signed integer, stored in the Tag as decimal text; opaque red, for
            ' example, becomes -65536.
            Dim Color As String = colorDlg.Color.ToArgb
            If Color.Length > 0 Then
                picColor.Tag = Color
                picColor.BackColor = colorDlg.Color
                lblEjemploColor.BackColor = colorDlg.Color
                If FlagTwo Then
                    If FlagOne Then ModoCambios()
                End If
            End If
        End If
    End Sub

    Private Sub OnImageButtonClick(sender As Object, e As EventArgs) Handles picImagen.Click
        ChooseImage()
    End Sub

    Private Sub ChooseImage()
        Dim fileDlg As New OpenFileDialog
        Dim Result As DialogResult
        fileDlg.Title = "Seleccionar Imagen"
        fileDlg.InitialDirectory = Application.StartupPath
        fileDlg.Filter = "Imagenes (*.png; *.jpg; *.gif)|*.png; *.jpg; *.gif"
        fileDlg.FilterIndex = 1
        fileDlg.RestoreDirectory = True

        Result = fileDlg.ShowDialog
        If Result = Windows.Forms.DialogResult.OK Then
            Dim Imagen As String = fileDlg.FileName
            If Imagen.Length > 0 Then
                If IsFileSizeAllowed(Imagen) Then
                    picImagen.Tag = Imagen
                    ' The full path is kept in the Tag while the picture box loads the file
                    ' itself.
                    picImagen.Load(Imagen)
                    If FlagTwo Then
                        If FlagOne Then ModoCambios()
                    End If
                Else
                    MsgBox("El tamaño del archivo sobrepasa los 24 Kbytes", MsgBoxStyle.Exclamation, "Tamaño excedido")
                End If
            End If
        End If
    End Sub
    Private Function IsFileSizeAllowed(ByVal Cadenafich As String) As Boolean
        Dim correcto As Boolean = False
        Dim bytes As Double

        ' getTamFile reports kilobytes, so 1024 here means 1024 KB. A 512,000-byte file gives 500
        ' and passes, and a missing file gives 0 and also passes.
        bytes = getTamFile(Cadenafich)
        If bytes <= 1024 Then
            correcto = True
        End If
        Return correcto
    End Function
    Public Function getTamFile(ByVal path As String) As Double

        Dim file As New IO.FileInfo(path)

        If file.Exists Then
            ' File length is divided by 1024 and rounded to one decimal, so 1,536 bytes returns
            ' 1.5.
            Return Math.Round(file.Length / 1024, 1)


        Else
            Return 0
        End If
    End Function
    Private Sub OnDecimalKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPrecio.KeyPress, txtImpuesto.KeyPress, txtCoste.KeyPress, txtmargen.KeyPress, txtSegundoImpuesto.KeyPress
        Dim util As Utilidades.Comprobaciones
        util = New Comprobaciones
        ' Replaces the typed character with whatever textoNumerico returns, so that helper decides
        ' what reaches the box. SelectedIndex is passed along with the sender.
        e.KeyChar = util.textoNumerico(e.KeyChar, sender, SelectedIndex)
    End Sub
    Private Sub OnNumericKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStockMinimo.KeyPress, txtNroPag.KeyPress
        Dim util As Utilidades.Comprobaciones
        util = New Comprobaciones
        e.KeyChar = util.textoSoloNumeros(e.KeyChar)
    End Sub
    Private Sub txtCoste_TextChanged(sender As Object, e As EventArgs) Handles txtCoste.TextChanged
        If IsNumeric(txtCoste.Text) And IsNumeric(txtPrecio.Text) Then
            ' Margin is price minus cost, formatted to SelectedIndex decimals with digit grouping.
            ' With price 20, cost 12.5 and SelectedIndex 2 it shows 7.50. It is recomputed only
            ' when both boxes parse as numbers.
            txtmargen.Text = FormatNumber(CDbl(txtPrecio.Text) - CDbl(txtCoste.Text), SelectedIndex, TriState.True, TriState.False, TriState.True)
        End If
        If FlagTwo Then
            If FlagOne Then ModoCambios()
        End If
    End Sub


    Private Sub OnFieldChanged(sender As Object, e As EventArgs) Handles chMostrarEnCaja.CheckedChanged
        If FlagTwo Then
            If FlagOne Then ModoCambios()
        End If
    End Sub

    Private Sub LoadProductRows()
        ' The list is cleared first, so each call rebuilds it from the query rather than
        ' appending.
        ItemList.Clear()
        Dim reader As DataTableReader
        Dim consulta As String = "" & LongValue1 & ""
        reader = DatabaseHelper.ConsultaBD_DataTableReader(consulta)
        Dim record As CodeRecord
        While reader.Read()
            record = New CodeRecord
            ' Null text columns become empty strings and null numeric columns become 0. Barcode
            ' and supplier are converted with no null check.
            record.Code = CStr(IIf(IsDBNull(reader("")), "", reader("")))
            record.Description = CStr(IIf(IsDBNull(reader("")), "", reader("")))
            record.ProductId = LongValue1
            record.Barcode = CStr(reader(""))
            record.Cost = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            record.Price = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            record.Margin = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            record.Stock = CDbl(IIf(IsDBNull(reader("")), 0, reader("")))
            record.Quantity = CInt(IIf(IsDBNull(reader("")), 0, reader("")))
            record.Supplier = CStr(reader(""))
            ItemList.Add(record)
        End While
    End Sub

    Private Sub cmdBuscar_ControlRemoved(sender As Object, e As ControlEventArgs) Handles cmdBuscar.ControlRemoved

    End Sub

    Private Sub OnOpenRegionalConfig(sender As Object, e As EventArgs) Handles Bandera.Click
        Dim f = New ConfRegional.frm_Principal(Connection, PreviousCode, PreviousName, ResizeHelper, StringBuffer2)
        f.Show()
    End Sub

    Private Sub OnCheckLicenseLoad(sender As Object, e As EventArgs)
        ' When the check returns True, the modal notice is shown, the default instance is reset
        ' and the form closes.
        If IsLicenseValid() = True Then
            Dim f As Avisos.frmModCaducado
            f = New Avisos.frmModCaducado(Connection, PreviousCode, PreviousName, ResizeHelper, StringBuffer2)
            Dim resu As DialogResult = f.ShowDialog()
            DefaultInstance = TypeAccess.BookProductFormHolder.BookProductForm
            Close()
        End If
    End Sub
    Private Function IsLicenseValid() As Boolean
        Dim tipo As String = UtilityHelper.ObtenerTipoLic
        Dim resultado As Boolean = False
        ' Dates are checked only when the license type compares equal to 0. Any other type returns
        ' False.
        If tipo = 0 Then
            resultado = UtilityHelper.ComprobarFechas(tipo)
        End If
        Return resultado
    End Function

    Private Sub OnCodeDeleteRequested(sender As Object, e As DataGridViewCellEventArgs) Handles grid_Codigos.CellClick
        Dim p As Point
        Dim s As Size
        If grid_Codigos.RowCount > 0 Then
            ' The dialog is placed in screen coordinates by summing the form and nested frame
            ' offsets, 25 pixels lower. A form Top of 100, frame 50 and inner frame 10 give Y =
            ' 185.
            p.Y = Me.Top + fr_NuevoCodigo.Top + fr_NuevoCodigo_2.Top + 25
            p.X = Me.Left + fr_NuevoCodigo.Left + fr_NuevoCodigo_2.Left
            s = fr_NuevoCodigo_2.Size
            Dim f As frmEliminarCBarras
            f = New frmEliminarCBarras(Connection, p, s, ResizeHelper, ColorHelper, grid_Codigos.CurrentRow.Cells("CodigoBarras").Value)
            Dim resu As DialogResult = f.ShowDialog()
            If resu = DialogResult.OK Then
                ' Deletion runs only on OK, using the barcode of the current row, which is read
                ' again after the dialog closes.
                MainForm.EliminarCodigoBarras(DatabaseHelper, Connection, grid_Codigos.CurrentRow.Cells("CodigoBarras").Value, LongValue1, grid_Codigos, PendingTextValue, FlagThree)
            End If
        End If
    End Sub
    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs)
        DefaultInstance = TypeAccess.BookProductFormHolder.BookProductForm
    End Sub

    Private Sub OnRemoveImageClick(sender As Object, e As EventArgs) Handles cmdQuitarImagen.Click
        If FlagTwo Then
            If FlagOne Then
                ' Restores the bundled placeholder image and empties the Tag, so a stored path no
                ' longer points at a file.
                picImagen.Image = Global.Productos.My.Resources.Resources.Libro_Imagen
                picImagen.Tag = ""
                ModoCambios()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Holds one row read by LoadProductRows into ItemList.
    ''' </summary>
    Private Class CodeRecord
        Public ProductId As Long
        Public Description As String
        Public Code As String
        Public Note As String
        Public Supplier As String
        Public Barcode As String
        Public Quantity As Integer
        Public Stock As Double
        Public Cost As Double
        Public Price As Double
        Public Margin As Double
    End Class
End Class
