' Partial form class that opens its database connection on load, derives a loading flag and filter
' text from the first row of a lookup query, and handles closing. OnFormLoad creates _database, so
' it must run before CargarDatosMigracion, which queries it. OnFormLoad also sets the shared
' electronic-invoice flag before PantallaInicial runs.
Imports System.Data.SqlClient
Imports Utilidades
Imports FacturacionElectronicaPV

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

    Public Sub CargarDatosMigracion()
        _filterText = ""

        ' This default stands when the query returns no rows, and the filter then stays empty.
        _isLoading = (App.ResourceBlob.ReadInt32(3056) <> 0)

        'Comrpuebo si hay datos o no
        Dim reader_precio_premi As DataTableReader = _database.ConsultaBD_DataTableReader(App.StringTable.GetString(5614))
        If reader_precio_premi.Read Then
            Dim valor_precio As Object = reader_precio_premi.Item(App.StringTable.GetString(5707))
            If IsDBNull(valor_precio) Then
                _isLoading = (App.ResourceBlob.ReadInt32(3060) <> 0)
                _filterText = ""
            Else
                If valor_precio = "" Then
                    _isLoading = (App.ResourceBlob.ReadInt32(3068) <> 0)
                    _filterText = ""
                End If

                ' The value checks are separate Ifs, not ElseIf, so when more than one matches,
                ' the later branch sets the final flag and filter.
                If valor_precio = App.StringTable.GetString(5730) Then
                    _isLoading = (App.ResourceBlob.ReadInt32(3076) <> 0)
                    ' A DBNull in this column leaves the filter empty. The check above covers
                    ' only the first column.
                    _filterText = If(IsDBNull(reader_precio_premi.Item(App.StringTable.GetString(5733))), "", CStr(reader_precio_premi.Item(App.StringTable.GetString(5733))))
                End If

                If valor_precio = App.StringTable.GetString(5758) Then
                    _isLoading = (App.ResourceBlob.ReadInt32(3084) <> 0)
                    _filterText = If(IsDBNull(reader_precio_premi.Item(App.StringTable.GetString(5733))), "", CStr(reader_precio_premi.Item(App.StringTable.GetString(5733))))
                End If
            End If
        End If
    End Sub


    Private Sub OnCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        ' The dialog result is cast from a stored resource value rather than taken from a fixed
        ' enum member.
        Me.DialogResult = CType(App.ResourceBlob.ReadInt32(3088), System.Windows.Forms.DialogResult)
        Me.Close()
    End Sub

    Private Sub OnFormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, not only through the close button, so the shared current-form value
        ' is always reset.
        _currentForm = App.DefaultValues.UsuarioLanzaFormularios
    End Sub

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Me._database = New Utilidades.ConexionBD(App.AppServices.Conexion)

        ' Crea la conexión con la factura electrónica
        Dim conexionTbai As New FacturacionElectronicaPV.ConexionNet(_database._conexion)
        ' The flag is stored on the shared services object before PantallaInicial is called.
        App.AppServices.ES_ENTORNO_FACTURA_ELECTRONICA = FacturacionElectronicaPV.FuncionesComunes.TieneActivadoTicketbai(conexionTbai)

        PantallaInicial()


    End Sub
End Class
