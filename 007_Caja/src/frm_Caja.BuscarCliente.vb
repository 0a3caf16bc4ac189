' Handles the client search button on the cash register form. It asks the search component for a
' client, then opens the new-client flow, loads the chosen client, or does nothing when nothing
' was picked. When TicketBai or VeriFactu is active, the client's fiscal data is checked before
' loading. If that data is incomplete, a completion dialog is shown, and the client is loaded only
' if that dialog returns OK.
Imports System.Drawing.Printing
Imports Utilidades.GetImpresora
Imports Utilidades.Logger
Imports App
Imports FacturacionElectronicaPV


Partial Public Class frm_Caja
    Inherits System.Windows.Forms.Form

    Private Sub HandleClientLookup(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        ' The lookup is refused with a warning while the closed-register modification frame is
        ' visible and the mode text, lower-cased, equals gEstadoCerrada.
        If frModificandoCerrada.Visible And AppGlobals.ModeText.ToLower = gEstadoCerrada Then
            Dim opt As MsgBoxResult = MsgBox(gAVISO_NO_PERMITIDO_EN_CAJAS_CERRADAS, CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.DefaultButton1, MsgBoxStyle), gTextoAdvertencia)
            Exit Sub
        End If

        Dim clientes As Buscar.Clientes
        Dim mCodigo As String
        clientes = New Buscar.Clientes
        ' An empty result means no client was chosen, and rutaSiguiente.Nuevo means a new client
        ' was requested. Any other value is a tagged string split on gSeparadorTagCliente, holding
        ' the id and code at the gTagCliente indexes.
        mCodigo = clientes.Buscar(AppGlobals.Connection)


        ' TicketBai is tested first, so when both flags are set only the TicketBai rules apply.
        If AppGlobals.TicketBaiActive Then
            Dim mConexionTek As New ConexionNet(AppGlobals.Database._conexion)
            Dim mCodigoSplit As String
            If mCodigo = rutaSiguiente.Nuevo Then
                cmdNuevoCliente.PerformClick()


            ElseIf mCodigo <> "" Then
                ' Indexing the split result throws IndexOutOfRangeException if the string has
                ' fewer parts than the gTagCliente index needs.
                mCodigoSplit = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.id_cliente)
                Dim mCodigoCliente As String = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.codigo)
                Dim nif As String = ""
                Dim nombreVia As String = ""
                Dim numeroVia As String = ""
                Dim cp As String = ""
                Dim resBuscaCliente As String = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(mConexionTek, mCodigoSplit, nif, nombreVia, numeroVia, cp)
                Dim correcto As Boolean = False
                ' TicketBai needs a non-empty result plus NIF, street name, street number and
                ' postal code. Because And does not short-circuit, every length is evaluated.
                If resBuscaCliente.Length > 0 And nif.Length > 0 And nombreVia.Length > 0 And numeroVia.Length > 0 And cp.Length > 0 Then
                    correcto = True
                Else
                    ' Half the gap between outer and client width gives the border offset. For
                    ' example, 816 and 800 give w = 8, and the division result is rounded when
                    ' stored as Integer.
                    Dim w As Integer = (Me.Width - Me.ClientSize.Width) / 2
                    ' The dialog is placed right of the vertical separator and 30 pixels below the
                    ' horizontal one, measured from the form's edges.
                    Dim mLocationForm As Point = New Point(w + ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, w + ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + 30)
                    ' The size fills the part of ChildPanel that lies right of and below those
                    ' separators.
                    Dim mSize As Size = New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
                    Dim mEmpleado As AppGlobals.PersonRecord = lbl_Empleado.Tag
                    Dim f As frmAvisoClienteIncompleto
                    Dim mResultado As DialogResult
                    f = New frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, mLocationForm, mSize, mCodigoSplit)
                    mResultado = f.ShowDialog()
                    f.Dispose()
                    ' Any result other than OK leaves correcto False, so the client is not loaded
                    ' and the form's fields stay as they were.
                    If mResultado = Windows.Forms.DialogResult.OK Then
                        correcto = True
                    End If

                End If
                If correcto Then
                    ' The id part is used to format the displayed number and to load the customer,
                    ' while the code part goes into _currentUser.
                    txtnomCliente.Text = AppGlobals.GetFormattedDocumentNumber(AppGlobals.Database, mCodigoSplit)
                    Me._currentUser = mCodigoCliente
                    LoadCustomer(mCodigoSplit)
                End If
            End If
        ElseIf AppGlobals.VeriFactuActive Then
            ' VeriFactu
            Dim mConexionTek As New ConexionNet(AppGlobals.Database._conexion)
            Dim mCodigoSplit As String
            If mCodigo = rutaSiguiente.Nuevo Then
                cmdNuevoCliente.PerformClick()


            ElseIf mCodigo <> "" Then
                mCodigoSplit = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.id_cliente)
                Dim mCodigoCliente As String = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.codigo)
                Dim nif As String = ""
                Dim nombreVia As String = ""
                Dim numeroVia As String = ""
                Dim cp As String = ""
                Dim resBuscaCliente As String = FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigo(mConexionTek, mCodigoSplit, nif, nombreVia, numeroVia, cp)
                Dim correcto As Boolean = False
                ' VeriFactu asks less than TicketBai: only a non-empty result, NIF and street
                ' name, with street number and postal code not checked.
                If resBuscaCliente.Length > 0 And nif.Length > 0 And nombreVia.Length > 0 Then
                    correcto = True
                Else
                    Dim w As Integer = (Me.Width - Me.ClientSize.Width) / 2
                    Dim mLocationForm As Point = New Point(w + ChildPanel.Left + fr_SeparacionV.Left + fr_SeparacionV.Width, w + ChildPanel.Top + fr_SeparacionH1.Top + fr_SeparacionH1.Height + 30)
                    Dim mSize As Size = New Size(ChildPanel.Width - (fr_SeparacionV.Left + fr_SeparacionV.Width), ChildPanel.Height - (fr_SeparacionH1.Top + fr_SeparacionH1.Height))
                    Dim mEmpleado As AppGlobals.PersonRecord = lbl_Empleado.Tag
                    Dim f As frmAvisoClienteIncompleto
                    Dim mResultado As DialogResult
                    f = New frmAvisoClienteIncompleto(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, AppGlobals.DocumentPrefix, mLocationForm, mSize, mCodigoSplit)
                    mResultado = f.ShowDialog()
                    f.Dispose()
                    If mResultado = Windows.Forms.DialogResult.OK Then
                        correcto = True
                    End If

                End If
                If correcto Then
                    txtnomCliente.Text = AppGlobals.GetFormattedDocumentNumber(AppGlobals.Database, mCodigoSplit)
                    Me._currentUser = mCodigoCliente
                    LoadCustomer(mCodigoSplit)
                End If
            End If

        Else
            If mCodigo = rutaSiguiente.Nuevo Then
                cmdNuevoCliente.PerformClick()

            ElseIf mCodigo <> "" Then
                ' Without a fiscal system active, the client is loaded at once with no data check.
                ' The id is also stored in the text box's Tag.
                Dim mCodigoSplit As String = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.id_cliente)
                Dim mCodigoCliente As String = Split(mCodigo, gSeparadorTagCliente)(gTagCliente.codigo)
                txtnomCliente.Tag = mCodigoSplit
                txtnomCliente.Text = AppGlobals.GetFormattedDocumentNumber(AppGlobals.Database, mCodigoSplit)
                Me._currentUser = mCodigoCliente
                LoadCustomer(mCodigoSplit)
            End If
        End If

    End Sub


End Class
