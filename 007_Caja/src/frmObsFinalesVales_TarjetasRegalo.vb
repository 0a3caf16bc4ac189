' Edits one saved final-remarks text in obs_finales_vales, kept either for discount vouchers or
' for gift cards depending on the constructor flag. The constructor loads the stored text, then
' resizes and colours the form and moves it to the given point. Accept replaces the stored row
' with the edited text; Cancel closes without writing.
Imports App

Public Class frmObsFinalesVales_TarjetasRegalo
    Dim _cargando As Boolean = True
    Dim _EsValeDescuento As Boolean

    Public Sub New(ByVal _EsValeDescuento As Boolean, ByVal posicion As Point, ByVal tam As Size)
        Me._EsValeDescuento = _EsValeDescuento

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        If _EsValeDescuento Then
            Call MostrarObservacionesFinales(CGMA.VALES_DESCUENTOS)
        Else
            Call MostrarObservacionesFinales(CGMA.TARJETAS_REGALO)
        End If


        Dim rc As New Utilidades.Redimensionar(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode)
        ' Scales the form from its designed size to the requested size.
        rc.CambiarTamaño(Me, Me.Width, Me.Height, tam.Width, tam.Height, True)

        ' Dynamic Brand
        Dim oColorear As New Utilidades.Colorear(AppGlobals.Connection, AppGlobals.BusinessName, AppGlobals.BusinessCode, String.Concat(Reflection.Assembly.GetExecutingAssembly().GetName().Name, ".", Me.GetType.ToString))
        oColorear.ColorearFormulario(Me)
        Me.Location = posicion

    End Sub

    Private Sub MostrarObservacionesFinales(ByVal ValeDescuento As String)
        ' Turned off while the box is filled from the database, so the TextChanged handler neither
        ' updates the counter nor reveals the buttons.
        _cargando = False
        txtObsFinales.Text = ""

        Dim cad_obs As String = "Select OB_OBSERVACIONES_FINALES " &
                    "from obs_finales_vales " &
                    "where ob_cod_vale='" & ValeDescuento & "';"
        Dim dt As DataTableReader
        dt = AppGlobals.Database.ConsultaBD_DataTableReader(cad_obs)
        ' Only the first row is read; when there is no row or the value is NULL, the box stays
        ' empty.
        If dt.Read Then
            If Not IsDBNull(dt("OB_OBSERVACIONES_FINALES")) Then
                txtObsFinales.Text = dt("OB_OBSERVACIONES_FINALES")
            End If
        End If
        dt.Close()
        _cargando = True
    End Sub

    Private Sub txtObsFinales_TextChanged(sender As Object, e As EventArgs) Handles txtObsFinales.TextChanged
        If _cargando Then
            If txtObsFinales.Text.Length = 0 Then
                lblInfoObsFinales.Text = "CONCEPTO"
            Else
                ' Shows the characters left out of 100, e.g. 30 typed gives 70.
                lblInfoObsFinales.Text = 100 - txtObsFinales.Text.Length
            End If

            ' The buttons appear only after an edit made outside loading.
            cmdAceptar.Visible = 1
            cmdCancelar.Visible = 1
        End If

    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        Dim ValeDescuento As String = CGMA.VALES_DESCUENTOS
        If Me._EsValeDescuento Then
            ValeDescuento = CGMA.VALES_DESCUENTOS
        Else
            ValeDescuento = CGMA.TARJETAS_REGALO
        End If
        ' Deleting before inserting keeps a single row per code.
        Dim filas_afectadas As Integer = AppGlobals.Database.GrabacionBD("Delete from obs_finales_vales where ob_cod_vale='" & ValeDescuento & "';")
        Dim obs_finales As String

        ' Doubling single quotes keeps text such as it's inside the SQL literal.
        obs_finales = "Insert into obs_finales_vales (OB_OBSERVACIONES_FINALES, ob_cod_vale) values('" & txtObsFinales.Text.Replace("'", "''") & "','" & ValeDescuento & "');"
        filas_afectadas = AppGlobals.Database.GrabacionBD(obs_finales)
        Me.Close()
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
End Class
