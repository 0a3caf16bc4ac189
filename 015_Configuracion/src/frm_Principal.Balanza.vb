' Handles the scale settings panel of the configuration form and a few other controls on it. Each
' checkbox handler writes its change straight to the local configuration store through _database.
' It also mirrors the state in the form fields venderConBalanza, codigocode128, codigoean13 and
' codigoean13_nuevo. The label format checkboxes exclude one another, and clearing one in code
' raises its own CheckedChanged handler, so its stored row is rewritten too. InitializeScaleView
' loads the stored values and swaps the button panel for the scale panel, and
' bt_salir_balanza_Click swaps them back.
Imports System.Data.SqlClient
Imports Utilidades.Colorear
Imports Utilidades.ConexionBD
Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form
#Region "declaraciones"
#End Region


    ''' <summary>
    ''' Every toggle rewrites the stored setting at once, with no Save button. The scale is kept as
    ''' S or N in ByteBalanza of ConfiguracionBBDD, where CargardatosBalanza reads it.
    ''' </summary>
    Private Sub SaveScaleSettings(sender As Object, e As EventArgs) Handles chkBalanza.CheckedChanged
        venderConBalanza = chkBalanza.Checked
        _database.Update_BD_Local("ConfiguracionBBDD", "ByteBalanza='" & IIf(venderConBalanza, "S", "N") & "'", _configKey, _localMode, "")
        ' When EAN13 is the active format, the other two formats are cleared. A box that was
        ' checked raises its own handler, which saves its new state.
        If codigoean13 = True Then
            check_code128.Checked = False
            codigocode128 = False
            chk_ean13_nuevo.Checked = False
            codigoean13_nuevo = False
        End If
        ' All label format options are shown when the scale is on.
        If venderConBalanza = True Then
            check_code128.Visible = True
            Label29.Visible = True
            check_ean13.Visible = True
            Label28.Visible = True
            Label37.Visible = True
            chk_ean13_nuevo.Visible = True
        Else
            ' The hidden boxes keep their checked state, so turning the scale off does not change
            ' the stored format choice.
            check_code128.Visible = False
            check_ean13.Visible = False
            Label28.Visible = False
            Label29.Visible = False
            Label29.Visible = False
            Label37.Visible = False
            chk_ean13_nuevo.Visible = False
        End If

    End Sub
    Private Sub InitializeScaleView(sender As Object, e As EventArgs) Handles cb_balanza.Click
        ' Loads the stored values before the panel is shown, so the checkboxes already match the
        ' database when they appear.
        CargardatosBalanza()
        cmd_Generales.Visible = False
        cmd_Otros.Visible = False
        Button1.Visible = False
        Button2.Visible = False
        ' Top and Left then override the copied location, so the panel always ends up at 200, 106.
        fr_balanza.Location = fr_Otros.Location
        fr_balanza.Top = 106
        fr_balanza.Left = 200
        fr_botones.Visible = False
        fr_balanza.Visible = True
        cb_balanza.Visible = True
    End Sub

    Private Sub bt_salir_balanza_Click(sender As Object, e As EventArgs) Handles bt_salir_balanza.Click
        If chkBalanza.Checked = True Then
            ' With the scale on and no format chosen, only the warning is shown and the scale
            ' panel stays open.
            If check_code128.Checked = False And check_ean13.Checked = False And chk_ean13_nuevo.Checked = False Then
                Dim msgresult1 As MsgBoxResult
                msgresult1 = MsgBox("Debe elegir un modelo de balanza a utilizar",
                               MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation,
                               Application.ProductName)
            Else
                If check_code128.Checked = True Or check_ean13.Checked = True Or chk_ean13_nuevo.Checked = True Then
                    fr_balanza.Visible = False
                    fr_botones.Visible = True
                    cmd_Generales.Visible = True
                    cmd_Otros.Visible = True
                    Button1.Visible = True
                    Button2.Visible = True
                    cb_balanza.Visible = True
                End If
            End If
        Else
            ' With the scale off, the panel closes without checking whether a format is chosen.
            fr_balanza.Visible = False
            fr_botones.Visible = True
            cmd_Generales.Visible = True
            cmd_Otros.Visible = True
            Button1.Visible = True
            Button2.Visible = True
            cb_balanza.Visible = True
        End If


    End Sub


    Private Sub SaveCode128Setting(sender As Object, e As EventArgs) Handles check_code128.CheckedChanged
        codigocode128 = check_code128.Checked
        If codigocode128 = True Then
            codigoean13 = False
            check_ean13.Checked = False
        End If
        ' Deleting before inserting keeps a single row for each variable instead of adding a new
        ' one on every toggle.
        _database.Delete_BD_Local(frmAreaDatos.psAplicationName, _configKey, _localMode, "variable='codigo128'")
        _database.Delete_BD_Local(frmAreaDatos.psAplicationName, _configKey, _localMode, "variable='EAN13'")
        _database.Insert_BD_Local(frmAreaDatos.psAplicationName, "variable='codigo128', valor='" & IIf(codigocode128 = True, "S", "N") & "'", _configKey, _localMode, "")
    End Sub
    Private Sub SaveEan13Setting(sender As Object, e As EventArgs) Handles check_ean13.CheckedChanged
        codigoean13 = check_ean13.Checked
        ' Clearing chk_ean13_nuevo here is what keeps the older and newer EAN13 formats from both
        ' being checked.
        If codigoean13 = True Then
            check_code128.Checked = False
            codigocode128 = False
            chk_ean13_nuevo.Checked = False
        End If
        _database.Delete_BD_Local(frmAreaDatos.psAplicationName, _configKey, _localMode, "variable='codigo128'")
        _database.Delete_BD_Local(frmAreaDatos.psAplicationName, _configKey, _localMode, "variable='EAN13'")
        ' The Codigonuevo row is removed too, so after this handler the only format row left is
        ' EAN13.
        _database.Delete_BD_Local(frmAreaDatos.psAplicationName, _configKey, _localMode, "variable='Codigonuevo'")
        _database.Insert_BD_Local(frmAreaDatos.psAplicationName, "variable='EAN13', valor='" & IIf(codigoean13 = True, "S", "N") & "'", _configKey, _localMode, "")
    End Sub

    Private Sub NoOpHandler(sender As Object, e As EventArgs) Handles Label27.Click

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Hides the same two controls as the bt_cerrar handler, so either control dismisses them.
        Label27.Visible = False
        bt_cerrar.Visible = False
    End Sub

    Private Sub HideCloseControls(sender As Object, e As EventArgs) Handles bt_cerrar.Click
        Label27.Visible = False
        bt_cerrar.Visible = False
    End Sub

    Private Sub ShowHelpText(sender As Object, e As MouseEventArgs) Handles ChkPedirEmpleado.MouseMove
        ' The text is assigned again on every mouse move over the checkbox, and nothing shown here
        ' clears it.
        txtHelp.Text = "תיבות סימון כן לקוח היה יחיד לאתחול בחירת עובד."
    End Sub
    ''' <summary>
    ''' Gives all sixteen colour sample labels the text colour that the colorizer currently returns.
    ''' The colorizer is asked once for each label.
    ''' </summary>
    Public Sub colorearLetraLabelColores()

        Lb_color1.ForeColor = _colorizer.Obtenercolorletra
        Lb_color2.ForeColor = _colorizer.Obtenercolorletra
        Lb_color3.ForeColor = _colorizer.Obtenercolorletra
        Lb_color4.ForeColor = _colorizer.Obtenercolorletra
        Lb_color5.ForeColor = _colorizer.Obtenercolorletra
        Lb_color6.ForeColor = _colorizer.Obtenercolorletra
        Lb_color7.ForeColor = _colorizer.Obtenercolorletra
        Lb_color8.ForeColor = _colorizer.Obtenercolorletra
        Lb_color9.ForeColor = _colorizer.Obtenercolorletra
        Lb_color10.ForeColor = _colorizer.Obtenercolorletra
        Lb_color11.ForeColor = _colorizer.Obtenercolorletra
        Lb_color12.ForeColor = _colorizer.Obtenercolorletra
        Lb_color13.ForeColor = _colorizer.Obtenercolorletra
        Lb_color14.ForeColor = _colorizer.Obtenercolorletra
        Lb_color15.ForeColor = _colorizer.Obtenercolorletra
        Lb_color16.ForeColor = _colorizer.Obtenercolorletra

    End Sub

    ''' <summary>
    ''' This runs on every check change, including changes made in code. Both statements run each
    ''' time. The checkbox state is stored in PedirEmpleado of Configuracion, where MostrarConfiguracion
    ''' reads it, and as the text 'true' or 'false' in primera_vez.
    ''' </summary>
    Private Sub ChkPedirEmpleado_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPedirEmpleado.CheckedChanged
        Dim result As Integer
        Dim result1 As Integer
        ' The flag is written as an unquoted true or false, and the update is limited to the row
        ' of the current company in globalEmpresa.
        result = _database.GrabacionBD("UPDATE Configuracion SET PedirEmpleado = " & IIf(ChkPedirEmpleado.Checked = True, "true", "false") & " where idEmpresa = " & globalEmpresa)
        result1 = _database.GrabacionBD("UPDATE usuarios SET primera_vez='" & IIf(ChkPedirEmpleado.Checked = True, "true", "false") & "' where nombre=''")
    End Sub

End Class
