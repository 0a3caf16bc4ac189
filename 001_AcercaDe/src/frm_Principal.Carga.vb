' Builds and shows the main form, either from dependencies passed in by the caller or by
' discovering the disk, processor, connections and default language on its own. Both constructors
' set up the database helpers, open the report connection and read the database name into
' _cadenaTres before calling lanzarPrincipal. That database name later decides which link
' GenerarQR encodes and which picture box shows it. The exit button clears _instanciaActual and
' closes the form with a Cancel result.
Imports System.Data.OleDb
Imports Utilidades
Imports Utilidades.GestionArchivos
Imports Utilidades.ConexionBD
Imports AcercaDe.modulo

Imports ThoughtWorks.QRCode
Imports ThoughtWorks.QRCode.Codec
Imports System.Text

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Not 0 is the integer -1, which converts to True.
    ''' </summary>
    Public HaRegistrado As Boolean = Not 0

    ''' <summary>
    ''' Stored as ARGB integers: an opaque near-black background and a green foreground for the QR
    ''' image.
    ''' </summary>
    Private _backColorArgb As Integer = Color.FromArgb(255, 20, 20, 20).ToArgb
    Private _foreColorArgb As Integer = Color.FromArgb(255, 0, 192, 113).ToArgb

    ''' <summary>
    ''' Uses the caller's connection, resizer and language as given, and builds only the database
    ''' and colouring helpers itself.
    ''' </summary>
    Sub New(conexion As OleDb.OleDbConnection, disco As String, proc As String, procAzure As String, tamaño As Redimensionar, idiomaTrad As String)

        _initialValues = New VariablesIniciales

        _conexionOleDb = conexion

        _conexionBD = New ConexionBD(_conexionOleDb)

        _driveName = disco
        _processor = proc
        _azureProcessor = procAzure

        _coloreador = New Colorear(_conexionOleDb, _driveName, _processor, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".frm." & Me.GetType.ToString)
        _redimensionador = tamaño
        _idiomaTrad = idiomaTrad
        _discoProcesador = _driveName & _processor

        AbroConexionInformes()

        _cadenaTres = obtenerNombreBD()
        lanzarPrincipal()

    End Sub

    ''' <summary>
    ''' Finds the disk and processor and loads the connections itself, so _conexionBD must exist
    ''' before the language query below.
    ''' </summary>
    Sub New()

        _initialValues = New VariablesIniciales

        ObtenerDisco_Procesador(_driveName, _processor)
        CargarConexiones()

        _conexionBD = New ConexionBD(_conexionOleDb)

        _redimensionador = New Utilidades.Redimensionar(_conexionOleDb, _driveName, _processor)
        _coloreador = New Utilidades.Colorear(_conexionOleDb, _driveName, _processor, System.Reflection.Assembly.GetExecutingAssembly.GetName.Name & ".frm." & Me.GetType.ToString)

        _discoProcesador = _driveName & _processor

        AbroConexionInformes()

        _cadenaTres = obtenerNombreBD()

        _idiomaTrad = "castellano"
        ' Only the first row counts; with no row or a null IdiomaPorDefecto the language stays
        ' "castellano".
        Dim rsIdioma As DataTableReader = _conexionBD.ConsultaBD_DataTableReader("select * from parconfgeneral")
        If rsIdioma.Read Then
            _idiomaTrad = IIf(IsDBNull(rsIdioma("IdiomaPorDefecto")), "castellano", rsIdioma("IdiomaPorDefecto"))
        End If

        lanzarPrincipal()

    End Sub


    Private Sub CloseWithResult(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = DialogResult.Cancel
        _instanciaActual = Nothing
        Me.Close()
    End Sub

    Private Sub HandleFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The database helper is rebuilt on load from whatever connection is current at that
        ' point.
        _conexionBD = New ConexionBD(_conexionOleDb)

        ' Alpha 1 keeps the child panel's colour but makes it almost fully transparent.
        fr_Principal.BackColor = Color.FromArgb(&H1, _childPanel.BackColor)

        PantallaInicial()

    End Sub

    Public Sub GenerarQR()
        Dim sTextoQR As String = "https://docs.example/guestaccess.aspx?guestaccesstoken=YOUR_GUEST_ACCESS_TOKEN_GENERAL&docid=YOUR_DOC_ID_GENERAL"

        ' Checked in this order, so a database name containing both markers gets the TPV link.
        If _cadenaTres.Contains("swTP_Tpv") Then
            sTextoQR = "https://docs.example/guestaccess.aspx?guestaccesstoken=YOUR_GUEST_ACCESS_TOKEN_TPV&docid=YOUR_DOC_ID_TPV"
        ElseIf _cadenaTres.Contains("swTP_Gratificaciones") Then
            sTextoQR = "https://docs.example/guestaccess.aspx?guestaccesstoken=YOUR_GUEST_ACCESS_TOKEN_GRATIFICACIONES&docid=YOUR_DOC_ID_GRATIFICACIONES"
        End If
        _direccionQR = sTextoQR

        Dim qrCodificador As New ThoughtWorks.QRCode.Codec.QRCodeEncoder()

        qrCodificador.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        ' Each QR module is drawn as a 4-pixel square.
        qrCodificador.QRCodeScale = 4
        qrCodificador.QRCodeVersion = 0    '<== Importante que sea cero para que 
        ' calcule la mejor opcion,caso contrario si elijo un numero muy pequeño, si 
        ' la data es grande no codifica el texto ingresado entonces almacenao accepto
        qrCodificador.QRCodeBackgroundColor = Color.FromArgb(_backColorArgb)
        qrCodificador.QRCodeForegroundColor = Color.FromArgb(_foreColorArgb)

        Try
            ' The same name test picks the target picture box, so the image always matches the
            ' link chosen above.
            If _cadenaTres.Contains("swTP_Tpv") Then
                _tpvQrPicture.Image = qrCodificador.Encode(sTextoQR, System.Text.Encoding.UTF8)
            ElseIf _cadenaTres.Contains("swTP_Gratificaciones") Then
                imgQRGrati.Image = qrCodificador.Encode(sTextoQR, System.Text.Encoding.UTF8)
            Else
                imgQrSolver.Image = qrCodificador.Encode(sTextoQR, System.Text.Encoding.UTF8)
            End If


        Catch ex As Exception

            ' Encoding errors are shown to the user and not rethrown, which leaves the picture box
            ' unchanged.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")

        End Try

    End Sub


End Class
