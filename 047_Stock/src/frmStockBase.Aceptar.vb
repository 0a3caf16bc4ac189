' Handles the accept and cancel steps of a stock entry panel. OnAcceptClicked validates the
' quantity boxes and picks which box supplies each quantity according to _currentMode. It then
' checks the quantity against the stock shown, opens a modal frmAviso, and saves the movement only
' when that dialog returns OK. Afterwards the data panel is hidden, the form is reset, and any
' name or code typed earlier is restored and used to reload the grid. Each branch compares
' _currentMode with integers read from embedded resources.
Imports Utilidades
Imports Avisos

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

#Region "Interfaces"

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Sets BackColor on the late-bound sender, so every box listed in Handles gets the Colorizer
    ''' colour back when it loses focus; any control added to that list must expose BackColor.
    ''' </summary>
    Private Sub ApplyTextBoxColors(sender As Object, e As EventArgs) Handles txtnombre.LostFocus, txt_udCI.LostFocus, txtObs.LostFocus, text_Unidades.LostFocus, txtCoste.LostFocus, txtCodigo.LostFocus, txtPrecio.LostFocus
        sender.BackColor = Core.AppState.Colorizer.ObtenercolorTextBox

    End Sub

    Private Sub UpdatePanelVisibility(sender As Object, e As EventArgs) Handles cmdCancelar.Click

        Me.frDatos.Visible = False
        Me.frBotones.Visible = True
        _articleId = CLng(False)
    End Sub

#End Region

#Region "Funciones "
    ''' <summary>
    ''' ValidateInputs must succeed before any CDbl runs, because CDbl throws on non-numeric text.
    ''' </summary>
    Private Sub OnAcceptClicked(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        Dim udCI As Double = 0
        Dim uds As Double = 0
        'COMPROBACION DE LOS FORMATOS
        If ValidateInputs() = True Then

            ' The name and code are set aside here because ResetForm later clears both boxes; a
            ' name needs more than 3 characters and a code more than 4, so shorter entries are not
            ' kept.
            If txtnombre.Text.Length > 3 Then
                _pendingName = txtnombre.Text
            End If
            If txtCodigo.Text.Length > 4 Then _pendingCode = txtCodigo.Text


            ' udCI is read from txt_udCI for these three modes and from text_Unidades for every
            ' other mode.
            If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13496) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13500) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13504) Then

                udCI = CDbl(txt_udCI.Text)

            Else
                udCI = CDbl(text_Unidades.Text)

            End If

            ' uds stays 0 unless one of these two modes applies.
            If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13508) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13512) Then
                uds = CDbl(txt_udCI.Text)
            End If


            If ValidateStockQuantity(udCI) Then

                ' The screen position is the sum of the offsets of the nested containers, so the
                ' dialog opens over Panel4, 10 pixels right of and 20 pixels below its corner, and
                ' it takes Panel4's size.
                Dim pSituacionBase As New Point(Me.Left + Panel4.Left + 10, Me.Top + fr_cabecera.Top + _childPanel2.Top + Panel4.Top + 20)
                Dim frAwDescontar As New frmAviso(_currentMode, "Stock " & lblTitulo.Text & " Operario: ", txtNomProd.Text, udCI, uds, pSituacionBase, Panel4.Size)
                Me.Refresh()

                Dim resultadoAviso As DialogResult = frAwDescontar.ShowDialog()

                ' Nothing is saved unless the dialog returns OK; for three modes the employee code
                ' chosen in the dialog is stored first so that SaveStockMovement can use it.
                If resultadoAviso = Windows.Forms.DialogResult.OK Then
                    If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13528) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13532) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13536) Then
                        _employeeCode = frAwDescontar.codempleado
                    End If
                    SaveStockMovement()
                End If
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here.
                frAwDescontar.Dispose()

                Me.Refresh()

                ' Runs whether the dialog was accepted or not.
                UpdatePanelVisibility(sender, e)
                ResetForm()

                ' leer el codigo de barras
                If _pendingName.Length > 3 Then
                    ' The saved name is written back after the reset and used as the filter to
                    ' reload the grid; focus and selection are left ready for the next entry.
                    txtnombre.Text = _pendingName
                    _pendingName = ""
                    txtnombre.Focus()
                    txtnombre.SelectAll()
                    LoadStockGrid(Core.StringPool.GetString(4399), txtnombre.Text)
                End If
                If _pendingCode.Length > 4 Then
                    txtCodigo.Text = _pendingCode
                    _pendingCode = ""
                    txtCodigo.Focus()
                    txtCodigo.SelectAll()
                    LoadStockGrid(Core.StringPool.GetString(5261), txtCodigo.Text)

                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns False only when the quantity exceeds the reference stock for the current mode. For
    ''' example, resstock 12 with txtStocActual holding "10" shows the message and returns False;
    ''' modes outside both groups return True.
    ''' </summary>
    Private Function ValidateStockQuantity(resstock As Double) As Boolean
        Dim resultAwControlStock As Boolean = True

        If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13552) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13556) Then

            If resstock > CDbl(txtStockCInt.Text) Then
                resultAwControlStock = False
                Dim resultadoAviso As MsgBoxResult = MsgBox("Me suena preocupantemente la cantidad que introduces", MsgBoxStyle.Critical, "Reporte de Stock Final")

            End If
        ElseIf _currentMode = Core.EmbeddedResourceReader.ReadInt32(13568) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13572) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13576) Then
            If resstock > CDbl(txtStocActual.Text) Then
                resultAwControlStock = False
                Dim resultadoAviso As MsgBoxResult = MsgBox("La Cantidad no debe de ser mayor al stock actual", MsgBoxStyle.Critical, "Reporte de Stock Final")

            End If
        End If

        Return resultAwControlStock

    End Function

    ''' <summary>
    ''' Each required box must hold a number here; the CDbl conversions happen afterwards. On failure
    ''' a message is shown and focus moves to the box that failed.
    ''' </summary>
    Private Function ValidateInputs() As Boolean
        ' Starts as False, so every failure path returns False after showing its message and
        ' moving focus.
        Dim bEstablecido As Boolean = False

        If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13592) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13596) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13600) Then
            If IsNumeric(txt_udCI.Text) Then
                bEstablecido = True
            Else
                Dim resultadoAviso As MsgBoxResult = MsgBox("El formato de la cantidad del stock no es correcto", MsgBoxStyle.Critical, "Reporte de Stock Final")
                Dim dcFocalizo As Boolean = txt_udCI.Focus()

            End If

        Else
            ' These two modes need both boxes to be numeric; text_Unidades is checked first, so
            ' its error is the one reported when both are wrong.
            If _currentMode = Core.EmbeddedResourceReader.ReadInt32(13616) Or _currentMode = Core.EmbeddedResourceReader.ReadInt32(13620) Then
                If IsNumeric(text_Unidades.Text) Then
                    If IsNumeric(txt_udCI.Text) Then
                        bEstablecido = True

                    Else
                        Dim resultadoAviso As MsgBoxResult = MsgBox("El formato de la cantidad del stock no es correcto", MsgBoxStyle.Critical, "Reporte de Stock Final")
                        txt_udCI.Focus()

                    End If

                Else
                    MsgBox("El formato de la cantidad del stock no es correcto", MsgBoxStyle.Critical, "Reporte de Stock Final")
                    Dim dcFocalizo As Boolean = text_Unidades.Focus()

                End If
            Else
                ' Any mode in neither group checks only text_Unidades.
                If IsNumeric(text_Unidades.Text) Then
                    bEstablecido = True
                Else
                    Dim resultadoAviso As MsgBoxResult = MsgBox("El formato de la cantidad del stock no es correcto", MsgBoxStyle.Critical, "Reporte de Stock Final")
                    text_Unidades.Focus()
                End If
            End If


        End If

        Return bEstablecido
    End Function

    ''' <summary>
    ''' Clears the name and code and reloads the grid; because of this clearing, OnAcceptClicked
    ''' saves the pending name and code before calling it.
    ''' </summary>
    Private Sub ResetForm()
        Me.txtnombre.Text = ""
        Me.txtCodigo.Text = ""
        _articleId = False
        _captionText = "Acciones"
        _employeeCode = Core.EmbeddedResourceReader.ReadInt32(13660)
        LoadStockGrid(Core.StringPool.GetString(22491), Core.EmbeddedResourceReader.ReadInt32(13664))

    End Sub

#End Region

End Class
