Imports System.Data.OleDb

' Lo que la ventana de la caja (frm_Caja) y su lupa (frmLupa) leen de AppGlobals.
Namespace Global.App
    Partial Module AppGlobals

        ' Los botones del programa principal cuya visibilidad copia la caja (frm_Caja.PersonalizarInterfaz);
        ' el programa que los da no está en este repositorio.
        Public CtrlServicios, CtrlProductos, CtrlFamilias, CtrlPack, CtrlHistorial As Control
        Public CtrlTopServicios, CtrlTopProductos, CtrlTopClientes, CtrlTopPacks, CtrlTarjetaRegalos As Control

        ''' <summary>La venta de la caja, con la que también se cobran deudas y se modifican líneas.</summary>
        Public ReadOnly Property DebtService As Caja.Venta
            Get
                Return CurrentSale
            End Get
        End Property

        Public ReadOnly Property DatabaseAccess As Utilidades.ConexionBD
            Get
                Return Database
            End Get
        End Property

        Public ReadOnly Property FormLayout As Utilidades.Redimensionar
            Get
                Return FormResizer
            End Get
        End Property

        ''' <summary>Los textos del idioma elegido, por su clave; sin traducción, la clave.</summary>
        Public ReadOnly IdiomaSeleccionado As New TextosIdioma

        Public NotInheritable Class TextosIdioma
            Public Function GetString(clave As String) As String
                Return clave
            End Function
        End Class

        ''' <summary>Al salir de la caja: se cierra la conexión de los informes.</summary>
        Public Sub salir()
            If SecondaryConnection IsNot Nothing AndAlso SecondaryConnection.State <> ConnectionState.Closed Then SecondaryConnection.Close()
        End Sub

        ''' <summary>Si hay conexión de red para los envíos de TicketBAI.</summary>
        Public Function ComprobarConexion() As Boolean
            Return Net.NetworkInformation.NetworkInterface.GetIsNetworkAvailable()
        End Function

        ''' <summary>Si quedan envíos pendientes a la hacienda (los que se dejaron sin conexión).</summary>
        Public Function VariasComandas() As Boolean
            Return FacturacionElectronicaPV.FuncionesComunes.EstadoPendiente
        End Function

        ''' <summary>
        ''' Antes de dejar la venta abierta por otra: la caja no lleva número de comensales que poner al día en
        ''' sus detalles, así que no hay nada que grabar.
        ''' </summary>
        Public Sub actualizarDetallesVenta_modificarNumClientes()
        End Sub

        ''' <summary>
        ''' Los consumos del cliente de una venta abierta de nuevo: la rejilla de consumos la llena LoadCustomer
        ''' con los del cliente (CustomerRecord.Value), así que no queda nada que rellenar.
        ''' </summary>
        Public Sub rellenarTConsumosCliente(numVenta As String)
        End Sub

        ''' <summary>
        ''' Graba el texto nuevo de una observación del cliente (tabla Aviso). La caja de texto lleva en su Tag
        ''' el código, el texto anterior y la importancia, separados por "|".
        ''' </summary>
        Public Sub UpdateObservation(bd As Utilidades.ConexionBD, texto As TextBox, codCliente As Object, nombreCliente As String)
            Dim id As String = Split(CStr(texto.Tag), "|")(0)
            Using cmd As New OleDbCommand("UPDATE Aviso SET Aviso = ? WHERE Id = ?", bd._conexion)
                cmd.Parameters.AddWithValue("@aviso", texto.Text)
                cmd.Parameters.AddWithValue("@id", id)
                Dim abierta As Boolean = bd._conexion.State = ConnectionState.Open
                If Not abierta Then bd._conexion.Open()
                cmd.ExecuteNonQuery()
                If Not abierta Then bd._conexion.Close()
            End Using
        End Sub

    End Module
End Namespace
