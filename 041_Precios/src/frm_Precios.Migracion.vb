' Reads migration settings for the price form from the first row of a database query, setting the
' _migration flag and _storeName from a key column, and lets either cancel button close the form.
Imports Utilidades
Imports EmbeddedResources

Partial Public Class frm_Precios
    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosMigracion()
        _storeName = ""
        ' These defaults stay when the query returns no row or the key column matches none of the
        ' checks below.
        _migration = NumericConstants.ReadInt32(676) <> 0
        Dim dtReaderMigra As DataTableReader = _database.ConsultaBD_DataTableReader(StringConstants.GetString(2572))
        ' Only the first row is read; any later rows are ignored.
        If dtReaderMigra.Read Then
            If IsDBNull(dtReaderMigra.Item(StringConstants.GetString(2665))) Then
                _migration = NumericConstants.ReadInt32(680) <> 0
                _storeName = ""
            Else
                ' The three checks are separate Ifs, not ElseIf, so each runs in turn.
                If dtReaderMigra.Item(StringConstants.GetString(2665)) = "" Then
                    _migration = NumericConstants.ReadInt32(688) <> 0
                    _storeName = ""
                End If
                If dtReaderMigra.Item(StringConstants.GetString(2665)) = StringConstants.GetString(2688) Then
                    _migration = NumericConstants.ReadInt32(696) <> 0
                    ' _storeName is taken from a second column only for the two matched key values.
                    ' Those two cases differ only in the flag they set.
                    _storeName = dtReaderMigra.Item(StringConstants.GetString(2691))
                End If
                If dtReaderMigra.Item(StringConstants.GetString(2665)) = StringConstants.GetString(2716) Then
                    _migration = NumericConstants.ReadInt32(704) <> 0
                    _storeName = dtReaderMigra.Item(StringConstants.GetString(2691))
                End If
            End If
        End If
    End Sub

    Private Sub CancelarClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click, cmd_Salir.Click
        ' Both buttons clear _activeInstance before closing, so it no longer holds this form.
        _activeInstance = Nothing

        Me.Close()
    End Sub

End Class
