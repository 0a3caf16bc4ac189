' Lets the user pick a spreadsheet and opens an import window for it. The constructor keeps the
' shared OleDb connection and the colour and resize helpers, styles and resizes the form, and
' works out the database name. The three import buttons share one handler, which passes those
' objects, the chosen path and the upper-cased button caption to frmImportacion. On load, the
' database name decides whether the services button is shown.
Imports System.Data.OleDb
Imports System.IO
Imports Helpers


Public Class frmImportaDatos

    Dim conBD As OleDbConnection
    Dim colori As Utilidades.Colorear
    Dim Tamaño As Utilidades.Redimensionar
    Dim NomBase As String

    ''' <summary>
    ''' Styling and resizing come after InitializeComponent so the controls exist. NomBase is set
    ''' here because the Load handler, which runs later, reads it.
    ''' </summary>
    Sub New(ByVal conexion As OleDbConnection, col As Utilidades.Colorear, ByVal tam As Utilidades.Redimensionar)
        conBD = conexion
        colori = col
        Tamaño = tam
        InitializeComponent()
        Dim AnchoFormulario, AltoFormulario As Double
        col.ColorearFormulario(Me)
        tam.ObtenerDimensiones(AnchoFormulario, AltoFormulario)
        tam.CambiarTamaño(Me, Me.Width, Me.Height, AnchoFormulario, AltoFormulario, NumberTable.GetInt32(7180) <> 0)
        NomBase = obtenerNombreBD()
    End Sub

    ''' <summary>
    ''' Uses the DataSource file name without its extension, so "C:\Datos\Tienda.mdb" gives
    ''' "TIENDA". If the lower-cased connection string mentions ".sdf" or ".accdb", it uses
    ''' conBD.Database instead. The result is upper-cased to match the upper-case names in the Load
    ''' check.
    ''' </summary>
    Function obtenerNombreBD() As String
        Dim nombre As String = ""
        nombre = Path.GetFileNameWithoutExtension(conBD.DataSource)
        If (LCase(conBD.ConnectionString).Contains(".sdf") Or (LCase(conBD.ConnectionString).Contains(".accdb"))) Then
            nombre = conBD.Database
        End If
        Return UCase(nombre)
    End Function

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The sender is passed on as a Button; its caption, upper-cased, tells frmImportacion what
    ''' kind of data it is importing.
    ''' </summary>
    Private Sub cmdServicios_Click(sender As Object, e As EventArgs) Handles cmdServicios.Click, cmdClientes.Click, cmdProductos.Click

        OpenArchivo(sender)
    End Sub
    ''' <summary>
    ''' The filter matches any extension starting with "xl". Any exception here is caught and the
    ''' method ends without showing anything.
    ''' </summary>
    Private Sub OpenArchivo(Boton As Button)
        Try
            selArchivo.Title = StringTable.GetString(12341)
            selArchivo.InitialDirectory = "C:\DRASATIA\"
            selArchivo.Filter = "(*.xls.)|*.xl*"

            If selArchivo.ShowDialog = Windows.Forms.DialogResult.OK Then
                Select Case selArchivo.FileName.Length
                    Case 0
                        MsgBox("No se ha seleccionado un archivo para Importar", MsgBoxStyle.Information, Application.ProductName)
                        Exit Sub
                    Case Else
                        Dim ImportVentana As New frmImportacion(conBD, selArchivo.FileName, UCase(Boton.Text), colori, Tamaño)
                        Dim dlg = ImportVentana.ShowDialog() 'Se lanza la ventana de Importacion unas vez seleccionado el archivo. 
                        ' ShowDialog is modal, so the import window is disposed only after the
                        ' user closes it.
                        ImportVentana.Dispose()
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmImportaDatos_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only a match with one of these names makes the services button visible. Otherwise it
        ' keeps the visibility set in the designer.
        If (NomBase = "TIENDATEST" Or NomBase = "EMPRESADEMOUNO" Or NomBase = "EMPRESADEMODOS" Or
            NomBase = StringTable.GetString(12718) Or NomBase = StringTable.GetString(12743) Or
            NomBase = StringTable.GetString(12774) Or NomBase = StringTable.GetString(12801) Or
            NomBase = StringTable.GetString(12828) Or NomBase = StringTable.GetString(12847) Or
            NomBase = StringTable.GetString(12872) Or NomBase = StringTable.GetString(12887) Or
            NomBase = StringTable.GetString(12894) Or NomBase = StringTable.GetString(12925) Or
            NomBase = StringTable.GetString(12954) Or NomBase = StringTable.GetString(12979) Or
            NomBase = StringTable.GetString(13008) Or NomBase = StringTable.GetString(13043) Or
            NomBase = StringTable.GetString(13074) Or NomBase = StringTable.GetString(12979) Or
            NomBase = StringTable.GetString(13008) Or NomBase = StringTable.GetString(12954)) Then
            cmdServicios.Visible = True
        End If
    End Sub
End Class
