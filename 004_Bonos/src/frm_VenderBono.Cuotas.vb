' Persists the two checkbox settings of the voucher sale form and writes installment rows for a
' sold voucher into PreFacturas. Each checkbox handler replaces its Configuracion row through
' GrabarConfiguracion, which opens a fresh connection per statement. GenerateInstallments reads
' the default invoice series and the selected client, builds installment rows from those values
' and the form's inputs, and inserts them through a data adapter. It then calls ShowReport, which
' shows a modal wait box before opening the report window.
Imports System.Data.OleDb
Imports Utilidades
Imports App

Partial Public Class frm_VenderBono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deleting and then inserting keeps a single row per key. The key joins "Imprimir" with the
    ''' current user and workstation name, so each user on each workstation keeps an own value,
    ''' stored as "1" or "0".
    ''' </summary>
    Private Sub chkImprimir_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkImprimir.CheckedChanged
        Dim pagoCajetin As String = IIf(chkImprimir.Checked, "1", "0")
        Dim nr As Integer = GrabarConfiguracion("DELETE FROM Configuracion WHERE Clave=?", "Imprimir" & AppServices.usuarioActual & AppServices.nombrePuesto)
        GrabarConfiguracion("INSERT INTO Configuracion (Clave, Valor) VALUES (?, ?)", "Imprimir" & AppServices.usuarioActual & AppServices.nombrePuesto, pagoCajetin)
    End Sub
    ''' <summary>
    ''' Same delete-then-insert pattern as chkImprimir, under a key starting with "PagoCajetin".
    ''' </summary>
    Private Sub chkCajetin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCajetin.CheckedChanged
        Dim pagoCajetin As String = IIf(chkCajetin.Checked, "1", "0")
        GrabarConfiguracion("DELETE FROM Configuracion WHERE Clave=?", "PagoCajetin" & AppServices.usuarioActual & AppServices.nombrePuesto)
        Dim nr As Integer = GrabarConfiguracion("INSERT INTO Configuracion (Clave, Valor) VALUES (?, ?)", "PagoCajetin" & AppServices.usuarioActual & AppServices.nombrePuesto, pagoCajetin)
    End Sub
    ''' <summary>
    ''' Values are bound in the order given because OleDb matches "?" placeholders by position, not
    ''' by name. Every value is sent as a wide string, and the number of affected rows is returned.
    ''' </summary>
    Private Function GrabarConfiguracion(ByVal sql As String, ByVal ParamArray valores() As String) As Integer
        Using conexion As New OleDbConnection(proveedor & Application.StartupPath & rutaBaseDatos)
            conexion.Open()
            Using cmd As New OleDbCommand(sql, conexion)
                For Each valor As String In valores
                    cmd.Parameters.Add("?", OleDbType.VarWChar).Value = valor
                Next
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function
    Private Sub GenerateInstallments(ByVal idFact As Long, ByVal modif As Boolean)
        Dim Serie As String = ""
        Dim NumFactura As String = ""
        Dim cliente As String = ""
        Dim PersonaAc As String = ""
        Dim tipoCobro As String = ""
        Dim EstadoCobro As String = ""
        Dim servicio As String = ""
        Dim nombreUsuario As String = ""
        Dim codUsuario As String = ""
        Dim codPersonaAc As String = ""
        Dim codTipoCobro As String = ""
        Dim codCliente As String = ""
        Dim codServicio As String = ""

        Using myConnection As New OleDbConnection(proveedor & Application.StartupPath & rutaBaseDatos)
        myConnection.Open()
        Dim cn As New ConexionBD(myConnection)
        Dim nr As Integer = cn.GrabacionBD("SELECT TOP 1 * FROM PreFacturas")
        'abrir la tabla prefacturas
        Dim dt As New DataTable
        ' Fill loads the existing rows, which gives dt the table's schema. Those rows stay
        ' Unchanged, so the Update below inserts only the rows added in the loop. The command
        ' builder derives the INSERT from this SELECT.
        Dim da As New OleDbDataAdapter("SELECT * FROM PreFacturas", myConnection)
        Dim cb As New OleDbCommandBuilder(da)
        da.InsertCommand = cb.GetInsertCommand(True)
        Dim datosRellenos As Integer = da.Fill(dt)

        ' If no active default series exists, the series fields remain empty strings and the rows
        ' are still written.
        Dim dtrConsultaBD As DataTableReader = _database.ConsultaBD_DataTableReader("SELECT * FROM SerieFactura WHERE Logico=TRUE AND Defecto=TRUE")
        If dtrConsultaBD.Read Then
            Serie = dtrConsultaBD.Item("IDSerieFactura")
            NumFactura = dtrConsultaBD.Item("NumFactura")
            cliente = dtrConsultaBD.Item("Cliente")
            PersonaAc = dtrConsultaBD.Item("PersonaAcudeConCliente")
            tipoCobro = dtrConsultaBD.Item("TipoCobro")
            EstadoCobro = dtrConsultaBD.Item("Estado")
        End If
        Dim cmdCliente As New OleDbCommand("SELECT * FROM Cliente WHERE idCliente=?", myConnection)
        ' The client id is taken from txtCliente.Tag, and the matching row is read through a
        ' DataTableReader, like the series query.
        cmdCliente.Parameters.Add("?", OleDbType.Integer).Value = txtCliente.Tag
        Dim dtCliente As New DataTable
        dtCliente.Load(cmdCliente.ExecuteReader())
        dtrConsultaBD = dtCliente.CreateDataReader()
        If dtrConsultaBD.Read Then
            servicio = dtrConsultaBD.Item("Cliente") & "-" & dtrConsultaBD.Item("Apellido1")
            nombreUsuario = IIf(IsDBNull(dtrConsultaBD.Item("Cliente")), "", dtrConsultaBD.Item("Cliente"))
            codUsuario = IIf(IsDBNull(dtrConsultaBD.Item("Apellido1")), "", dtrConsultaBD.Item("Apellido1"))
            codPersonaAc = IIf(IsDBNull(dtrConsultaBD.Item("Apellido2")), "", dtrConsultaBD.Item("Apellido2"))
            codTipoCobro = IIf(IsDBNull(dtrConsultaBD.Item("Telefono1")), "", dtrConsultaBD.Item("Telefono1"))
            codCliente = IIf(IsDBNull(dtrConsultaBD.Item("Email")), "", dtrConsultaBD.Item("Email"))

        End If
        ' Five sessions are counted as 8 and ten as 20 before the number of installments is
        ' derived.
        Dim nsesiones As Integer = Val(txtNumSesiones.Text)
        If nsesiones = 5 Then
            nsesiones = 8
        ElseIf nsesiones = 10 Then
            nsesiones = 20
        End If
        ' Assigning to an Integer rounds the division. Eight sessions give 7/3 = 2.33, so 2
        ' installments; 20 give 6.33, so 6; 9 give 2.67, so 3.
        Dim totalSesiones As Integer = (nsesiones - 1) / 3
        For i As Integer = 1 To totalSesiones
            Dim dtrfila As DataRow = dt.NewRow
            dtrfila.Item("IdFactura") = IIf(_billingMode = "Serie", 1, 0)
            dtrfila.Item("Serie") = Serie
            dtrfila.Item("NumFactura") = NumFactura
            dtrfila.Item("PersonaAcudeConCliente") = PersonaAc
            dtrfila.Item("Estado") = EstadoCobro
            dtrfila.Item("TipoCobro") = tipoCobro
            dtrfila.Item("Cliente") = servicio
            dtrfila.Item("Usuario") = nombreUsuario
            dtrfila.Item("CodPersonaAcudeConCliente") = codPersonaAc
            dtrfila.Item("codCliente") = codCliente
            dtrfila.Item("codTipoCobro") = codTipoCobro
            dtrfila.Item("Servicio") = txtServicio.Text
            dtrfila.Item("nsesiones") = txtNumSesiones.Text
            dtrfila.Item("FechaDesdeBono") = dtpFechaDesde.Value
            dtrfila.Item("FechaHastaBono") = dtpFechaHasta.Value
            dtrfila.Item("IDFacturascab") = idFact
            ' The amount due is price minus discount, both taken from the Tags and rounded to
            ' _decimalDigits. The pending amount is the amount due minus the amount paid, floored
            ' at zero: 50 − 20 leaves 30, and paying 60 leaves 0.
            Dim pagador As Double = FormatNumber(txtPrecio.Tag - txtDesc.Tag, _decimalDigits)
            dtrfila.Item("pagador") = IIf(IsDBNull(pagador), 0, pagador)
            dtrfila.Item("num_entrega") = IIf(IsDBNull(Val(txtEntrega.Text)), 0, Val(txtEntrega.Text))
            Dim pend As Double = dtrfila.Item("pagador") - dtrfila.Item("num_entrega")

            If pend <= 0 Then pend = 0
            dtrfila.Item("importe_pend") = IIf(IsDBNull(pend), 0, pend)
            ' An empty change box is set to 0 so the cambio column receives a number.
            If (txtCambio.Text = "") Then txtCambio.Text = 0
            dtrfila.Item("cambio") = IIf(IsDBNull(txtCambio.Text), 1, txtCambio.Text)

            dtrfila.Item("numero") = i
            ' Restantes is set only while i + 1 does not exceed the typed session count; otherwise
            ' the column keeps its default.
            If (i + 1 <= Val(txtNumSesiones.Text)) Then dtrfila.Item("Restantes") = i + 1
            dtrfila.Item("EstadoCobro") = "Pendiente"
            If modif Then
                dtrfila.Item("SesionIncluida") = ""
                ' Only modified sales get a SesionIncluida value. With 7 sessions, (7 − 1)/3 = 2,
                ' so the last row, i = 2, qualifies, and because 7 Mod 3 = 1 it is marked
                ' "INCLUIDA".
                If i >= (nsesiones - 1) / 3 Then
                    If Val(txtNumSesiones.Text) Mod 3 = 0 Then
                        dtrfila.Item("SesionIncluida") = ""
                    Else
                        dtrfila.Item("SesionIncluida") = "INCLUIDA"

                    End If
                End If
            End If

            dt.Rows.Add(dtrfila)
        Next
        Dim valorfilasactualizadas As Integer = da.Update(dt)
        cmdCliente.Dispose()
        cb.Dispose()
        da.Dispose()
        End Using
        ' The report opens after the connection has been closed, so the inserted rows are already
        ' saved.
        If modif Then

            ShowReport("sqlListadoFactura.xml")
        Else
            ShowReport("sqlListadoFactura.xml")
        End If

    End Sub
    Private Sub ShowReport(ByVal reportName As String)

        ' The wait box is placed 10 pixels inside the button frame, in screen coordinates, and is
        ' given the frame's size. ShowDialog blocks until the box closes; the report form is then
        ' shown without blocking.
        Dim puntolocacion As New Point(Me.Left + fr_botones.Left + 10, Me.Top + fr_cabecera.Top + fr_botones.Top + 10)
        Dim dimensionVentana As Size = fr_botones.Size

        Dim cartel As New frmEspera(AppServices.mensajeEnvioInforme, puntolocacion, dimensionVentana, AppServices.FormLayout, AppServices.colorAvisoTexto)
        Dim valorcartel As DialogResult = cartel.ShowDialog()

        Dim frmInforme As New frmGrafico
        frmInforme.ReportViewer1.LocalReport.ReportEmbeddedResource = reportName
        frmInforme.Show()

    End Sub

End Class
