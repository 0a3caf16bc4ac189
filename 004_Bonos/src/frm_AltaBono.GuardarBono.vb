' Saves the grid's selected bono as a set of child lot rows, then opens a report. SaveBonus reads
' the current grid row, loads the title labels and the first matching supplier row, and works out
' how many lots to create from the item code. It appends those rows to the LOTES table through a
' command builder inside a transaction on one connection. After the connection closes it calls
' ShowReport, which shows a modal wait dialog and then a report window. PanelItemData is a
' read-only holder of five strings.
Imports System.Data.OleDb

Partial Public Class frm_AltaBono
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ncodbono is written as codPadre on every inserted row, and bgraficos chooses which embedded
    ''' report opens afterwards.
    ''' </summary>
    Private Sub SaveBonus(ncodbono As Long, bgraficos As Boolean)
        Dim sfamilia, sarticulo As String
        Dim sdescripcion, scampo2, scampo3, scampo4 As String
        Dim scodproveedor, sproveedor, sprovDescripcion, sprovCampo2, sprovCampo3, sprovCampo4 As String
        Dim icodArticulo, icodProveedor As Long
        Dim sdetalle As String
        Dim dfechacompra, dfechaentrada As Date
        Dim dPvp As Double
        Dim sNombreCaducidades As String
        sfamilia = ""
        sarticulo = ""
        sdescripcion = ""
        scampo2 = ""
        scampo3 = ""
        scampo4 = ""
        scodproveedor = ""
        sproveedor = ""
        sprovDescripcion = ""
        sprovCampo2 = ""
        sprovCampo3 = ""
        sprovCampo4 = ""

        ' A grid row must be selected, and these cells must hold values that convert to Long,
        ' String, Date and Double, because a DBNull cell cannot be converted to these types.
        icodArticulo = gridBonos.CurrentRow.Cells("coditem").Value
        icodProveedor = gridBonos.CurrentRow.Cells("nombreitem").Value
        sdetalle = gridBonos.CurrentRow.Cells("detalleitem").Value
        dfechacompra = gridBonos.CurrentRow.Cells("fechacompra").Value
        dfechaentrada = gridBonos.CurrentRow.Cells("fechacaduc").Value
        dPvp = gridBonos.CurrentRow.Cells("precio").Value

        sNombreCaducidades = ""


        Dim CadenaConexion As String
        CadenaConexion = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\databases\bd1.accdb"


        Dim dbconn As OleDb.OleDbConnection
        dbconn = New OleDb.OleDbConnection(CadenaConexion)
        ' The connection is opened before Try, so Finally only ever closes a connection that
        ' opened successfully.
        dbconn.Open()
        Try

        Dim conexionLocal As Utilidades.ConexionBD
        conexionLocal = New Utilidades.ConexionBD(dbconn)

        conexionLocal.GrabacionBD("BEGIN TRANSACTION")

        Dim dt As New DataTable

        Dim miData As OleDbDataAdapter
        ' The whole LOTES table is loaded so the DataTable gets the schema for the new rows, and
        ' the command builder derives the INSERT from this SELECT.
        miData = New OleDbDataAdapter("SELECT * From LOTES order by id", dbconn)
        Dim cmdb = New OleDbCommandBuilder(miData)

        miData.InsertCommand = cmdb.GetInsertCommand(True)
        Dim icuantos As Integer

        icuantos = miData.Fill(dt)

        Dim daardoc As DataTableReader

        ' Only the first titulos row is read; if there is none, these labels stay as empty
        ' strings.
        daardoc = _database.ConsultaBD_DataTableReader("select nombreEjerciciosArticulos,nombreArticulos,campo2,campo3,campo4 from titulos")
        If daardoc.Read = True Then
            sfamilia = daardoc.Item("nombreejerciciosArticulos")
            sarticulo = daardoc.Item("nombreArticulos")
            sdescripcion = daardoc.Item("campo4")
            scampo2 = daardoc.Item("campo2")
            scampo3 = daardoc.Item("campo3")
            scampo4 = daardoc.Item("campo4")
        End If

        ' Only the first supplier row is used, and DBNull supplier fields become empty strings.
        daardoc = _database.ConsultaBD_DataTableReader("select * from articulosxproveedores where codproveedor=" & icodProveedor)
        If daardoc.Read = True Then
            scodproveedor = daardoc.Item("codproveedor") & " - " & daardoc.Item("nombreproveedor")
            sproveedor = IIf(IsDBNull(daardoc.Item("nombreproveedor")) = True, "", daardoc.Item("nombreproveedor"))
            sprovDescripcion = IIf(IsDBNull(daardoc.Item("descripcion")) = True, "", daardoc.Item("descripcion"))
            sprovCampo2 = IIf(IsDBNull(daardoc.Item("campo2")) = True, "", daardoc.Item("campo2"))
            sprovCampo3 = IIf(IsDBNull(daardoc.Item("campo3")) = True, "", daardoc.Item("campo3"))
            sprovCampo4 = IIf(IsDBNull(daardoc.Item("campo4")) = True, "", daardoc.Item("campo4"))
        End If


        Dim iregistros As Integer
        Dim iRegistrosTotales As Long
        Dim i As Integer

        ' Codes 8 and 10 are raised to 9 and 11. The row count is then CInt((n - 1) / 2), which
        ' rounds .5 to the even integer: code 10 gives 11 and 5 rows, code 6 gives 2.5 and 2 rows,
        ' and code 4 gives 1.5 and 2 rows. Codes 1 and 0 give no rows.
        iRegistrosTotales = icodArticulo
        Select Case iRegistrosTotales
            Case 8
                iRegistrosTotales = 9
            Case 10
                iRegistrosTotales = 11
        End Select
        'numero a dar de alta
        iregistros = CInt((iRegistrosTotales - 1) / 2)
        For i = 1 To iregistros

            Dim myDataRow As DataRow
            myDataRow = dt.NewRow



            myDataRow("NombreItem") = "BONO"  'NOMBRE
            myDataRow("nombreEjerciciosArticulos") = sfamilia
            myDataRow("nombreArticulos") = sarticulo
            myDataRow("campo4") = scampo2
            myDataRow("campo2") = scampo4
            myDataRow("campo3") = scampo3
            myDataRow("campo1") = scodproveedor
            myDataRow("campo5") = sproveedor
            myDataRow("campo6") = sprovCampo2
            myDataRow("campo7") = sprovCampo4
            myDataRow("campo8") = sprovCampo3
            myDataRow("campo9") = sdetalle

            myDataRow("coditem") = icodArticulo
            myDataRow("fechacompra") = dfechacompra
            myDataRow("fechacaducidad") = dfechaentrada
            myDataRow("codPadre") = ncodbono
            ' Both prices take the same grid price, so PrecioCalculado below comes out as 0.
            myDataRow("PrecioVenta") = IIf(IsDBNull(dPvp), 8, dPvp)
            myDataRow("PrecioAnterior") = IIf(IsDBNull(dPvp), 8, dPvp)
            Dim dDiferencia As Double
            dDiferencia = myDataRow("PrecioVenta") - myDataRow("PrecioAnterior")
            myDataRow("PrecioCalculado") = IIf(IsDBNull(dDiferencia), 0, dDiferencia)
            myDataRow("tipo") = 1
            ' cantidad is the row's 1-based position in this batch.
            myDataRow("cantidad") = i

            ' With code 5 there are 2 rows. Row 1 gets cantidadLote 5, and row 2 (6 > 5) leaves it
            ' unset.
            If i + 4 <= Val(icodArticulo) Then
                myDataRow("cantidadLote") = i + 4
            End If
            myDataRow("Cantidad Lote") = ""

            ' The threshold is (n - 8) / 2. For code 11 it is 1.5, so rows 2 to 5 get "ULTIMO"
            ' because the code is odd, while code 10 gives an empty string for the same rows. For
            ' small codes the threshold is negative, so every row is marked.
            If i >= (iRegistrosTotales - 8) / 2 Then
                If icodArticulo Mod 2 = 0 Then
                    myDataRow("observaciones") = ""
                Else
                    myDataRow("observaciones") = "ULTIMO"
                End If
            End If


            dt.Rows.Add(myDataRow)

        Next

        Dim ifilas As Integer
        ' Only the rows added here have the Added state, so Update sends just their INSERTs before
        ' the commit.
        ifilas = miData.Update(dt)
        conexionLocal.GrabacionBD("COMMIT TRANSACTION")
        Finally
            ' If an exception occurs, it leaves the method after this close, so the report only
            ' opens after a successful save.
            dbconn.Close()
        End Try

        If bgraficos = True Then
            ShowReport("rpt_VentaBonos.rdlc")
        Else

            ShowReport("VentasxDia.rdlc")

        End If

    End Sub
    ''' <summary>
    ''' The wait dialog sits 5 pixels inside the form's left edge and below the header, sized to the
    ''' form minus ChildFrame's height. Because ShowDialog blocks, the report window is created only
    ''' after that dialog closes.
    ''' </summary>
    Private Sub ShowReport(cadenaexe As String)
        Dim location2 As System.Drawing.Point
        location2 = New System.Drawing.Point(Me.Left + 5, Me.Top + fr_cabecera.Top + 5)
        Dim TargetSize2 As Size
        TargetSize2 = New Size(Me.Width, Me.Height - ChildFrame.Height)
        Dim ventana As New frmEspera(System.Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name.ToString, location2, TargetSize2, "Cargando Resultados....", "Cargando Resultados...")


        ventana.ShowDialog()

        Dim fgrafico As New frmGrafico
        ' cadenaexe is used as the embedded resource name of the report definition.
        fgrafico.ReportViewer1.LocalReport.ReportEmbeddedResource = cadenaexe
        fgrafico.Show()


    End Sub

    ''' <summary>
    ''' The five texts are set once in the constructor and exposed only through read-only
    ''' properties.
    ''' </summary>
    Private Class PanelItemData
        Private _headerText As String
        Private _bodyText As String
        Private _footerText As String
        Private _statusText As String
        Private _noteText As String

        Public Sub New(header As String, body As String, footer As String, status As String, note As String)
            _headerText = header
            _bodyText = body
            _footerText = footer
            _statusText = status
            _noteText = note
        End Sub

        Public ReadOnly Property HeaderText As String
            Get
                Return _headerText
            End Get
        End Property

        Public ReadOnly Property BodyText As String
            Get
                Return _bodyText
            End Get
        End Property

        Public ReadOnly Property FooterText As String
            Get
                Return _footerText
            End Get
        End Property

        Public ReadOnly Property StatusText As String
            Get
                Return _statusText
            End Get
        End Property

        Public ReadOnly Property NoteText As String
            Get
                Return _noteText
            End Get
        End Property
    End Class

End Class
