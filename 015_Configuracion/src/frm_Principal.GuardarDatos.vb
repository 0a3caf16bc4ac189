Imports System.Data.OleDb

' Fields of frm_Principal, the saving of its company data, and stand-ins for two windows it opens.
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ' The company row of Configuracion; nothing in this repository sets it.
    Private globalEmpresa As Integer
    Private intTipoPuertoPesaje As Integer
    Private cod As String
    ' What Space(20) gives in the terminales query.
    Private ReadOnly SpaceSQL As String = Space(20)

    ''' <summary>Saves the company data shown by MostrarConfiguracion into its Configuracion row and the first invoice number into Otros.</summary>
    Private Function guardar_datos() As Boolean
        Using cmd As New OleDbCommand("UPDATE Configuracion SET Nombre = ?, Direccion = ?, Poblacion = ?, Provincia = ?, CP = ?, CIF = ?, TELEFONO = ?, EMAIL = ?, Logo = ?, NumCopiasImp = ? WHERE idEmpresa = ?", _connection)
            For Each valor In {txtnombre.Text, txtDireccion.Text, txtPoblacion.Text, txtProvincia.Text, txtCP.Text, txtCIF.Text, txtTelefono.Text, txtEmail.Text, IO.Path.GetFileName(If(piclogo.Tag, "").ToString()), txtNumCopias.Text, CStr(globalEmpresa)}
                cmd.Parameters.AddWithValue("?", valor)
            Next
            cmd.ExecuteNonQuery()
        End Using
        Using cmd As New OleDbCommand("UPDATE Otros SET NumFacInicial = ? WHERE Empresa = ?", _connection)
            cmd.Parameters.AddWithValue("?", txtNumFacInicial.Text)
            cmd.Parameters.AddWithValue("?", _diskPath & _companyCode)
            cmd.ExecuteNonQuery()
        End Using
        Return True
    End Function

    ' Which tables hold the test data is not in this repository.
    Private Sub EliminadosDatosPrueba()
        Throw New NotSupportedException("EliminadosDatosPrueba: las tablas de los datos de prueba no están en este repositorio")
    End Sub
End Class

' The password screen of the management (cmdPWDireccion); it is not in this repository.
Public Class frm_CambioPWDireccion
    Inherits System.Windows.Forms.Form
    Public Shared Function Instance(conexion As OleDbConnection, disco As String, proc As String, tamaño As Utilidades.Redimensionar, idioma As String) As frm_CambioPWDireccion
        Throw New NotSupportedException("frm_CambioPWDireccion no está en este repositorio")
    End Function
End Class

' The Excel import window opened by frmImportaDatos; it is not in this repository.
Public Class frmImportacion
    Inherits System.Windows.Forms.Form
    Public Sub New(conexion As OleDbConnection, archivo As String, tipo As String, colores As Utilidades.Colorear, tamaño As Utilidades.Redimensionar)
        Throw New NotSupportedException("frmImportacion no está en este repositorio")
    End Sub
End Class
