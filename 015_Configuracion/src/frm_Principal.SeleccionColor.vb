' Each swatch click saves a background-colour choice for this form and then repaints it; the file
' also opens two other screens. Each swatch handler sets the shared _selectedOption from a table
' number and puts that value into an update statement. It builds the campos text from _diskPath
' and _companyCode, passes both to _database.Update_BD_Local, and calls coloresfondo only after
' that, so the repaint always follows the write. The handlers differ only in their five table
' numbers, which rise in steps of four in the order the handlers are declared. The data-protection
' screen is created with New on each click, while the QR screen comes from its Instance accessor.
Imports System.Data.OleDb
Imports Utilidades
Imports Helpers

Partial Public Class frm_Principal
    Inherits Form

#Region "Colores Fondo"
    ''' <summary>
    ''' Each colour handler is wired to both the text box and the label of one swatch, so a click on
    ''' either stores the same option. All sixteen handlers repeat the same steps, so any change to
    ''' the statement, the field text or the arguments must be made in every one of them.
    ''' </summary>
    Private Sub SelectColor1(sender As Object, e As EventArgs) Handles txt_color1.Click, Lb_color1.Click
        ' The number stays in the field after the click, so it holds the last option chosen on
        ' this form.
        _selectedOption = NumberTable.GetNumber(14864)
        ' The option is placed into the statement as its decimal digits, between two fixed pieces
        ' of text.
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        ' The disk path and the company code are joined with nothing between them, so the two
        ' values together decide the campos text.
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        ' Each Boolean argument is True only when its looked-up number is non-zero.
        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14868) <> 0, campos, NumberTable.GetNumber(14872) <> 0, "", "", "", NumberTable.GetNumber(14876))

        ' The refresh runs only after Update_BD_Local returns. If the write throws, the colours
        ' are not refreshed, but _selectedOption already holds the new value.
        Me.coloresfondo()
    End Sub

    ''' <summary>
    ''' SelectColor3 is declared before SelectColor2, and its table numbers (14880 to 14892) follow
    ''' straight after SelectColor1's. The number blocks therefore follow declaration order, not the
    ''' swatch number, so check which block a handler owns before editing it.
    ''' </summary>
    Private Sub SelectColor3(sender As Object, e As EventArgs) Handles txt_color3.Click, Lb_color3.Click
        _selectedOption = NumberTable.GetNumber(14880)
        ' The statement is rebuilt on every click from the field just assigned, so it always
        ' carries the option of the swatch that was clicked, not an earlier one.
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        ' With a disk path of C:\Datos\ and a company code of 01, the middle of campos reads
        ' C:\Datos\01. A path without a trailing separator runs straight into the code.
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        ' The fourth and sixth arguments become Booleans by comparison with zero, so a lookup of 0
        ' gives False and any other value gives True. The last argument is passed as the raw
        ' number, with no conversion.
        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14884) <> 0, campos, NumberTable.GetNumber(14888) <> 0, "", "", "", NumberTable.GetNumber(14892))

        ' Clicking the swatch that is already selected still writes the option again and repaints,
        ' because nothing compares the new option with the previous one.
        Me.coloresfondo()
    End Sub

    ''' <summary>
    ''' Handles binds both txt_color2 and Lb_color2. Removing either name leaves that control with
    ''' no colour action, and nothing reports it.
    ''' </summary>
    Private Sub SelectColor2(sender As Object, e As EventArgs) Handles txt_color2.Click, Lb_color2.Click
        _selectedOption = NumberTable.GetNumber(14896)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14900) <> 0, campos, NumberTable.GetNumber(14904) <> 0, "", "", "", NumberTable.GetNumber(14908))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor4(sender As Object, e As EventArgs) Handles txt_color4.Click, Lb_color4.Click
        ' Table numbers 14912 to 14924 belong to this swatch alone. Changing them affects no other
        ' handler.
        _selectedOption = NumberTable.GetNumber(14912)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14916) <> 0, campos, NumberTable.GetNumber(14920) <> 0, "", "", "", NumberTable.GetNumber(14924))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor5(sender As Object, e As EventArgs) Handles txt_color5.Click, Lb_color5.Click
        _selectedOption = NumberTable.GetNumber(14928)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        ' The two empty-string arguments before campos and the three after it are the same in
        ' every handler, so Update_BD_Local gets the same shape of call for each swatch.
        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14932) <> 0, campos, NumberTable.GetNumber(14936) <> 0, "", "", "", NumberTable.GetNumber(14940))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor6(sender As Object, e As EventArgs) Handles txt_color6.Click, Lb_color6.Click
        _selectedOption = NumberTable.GetNumber(14944)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14948) <> 0, campos, NumberTable.GetNumber(14952) <> 0, "", "", "", NumberTable.GetNumber(14956))

        Me.coloresfondo()
    End Sub

    ''' <summary>
    ''' Like the others, this handler has no error handling of its own. Any exception from the
    ''' lookups or the write reaches the click event unhandled.
    ''' </summary>
    Private Sub SelectColor7(sender As Object, e As EventArgs) Handles txt_color7.Click, Lb_color7.Click
        _selectedOption = NumberTable.GetNumber(14960)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14964) <> 0, campos, NumberTable.GetNumber(14968) <> 0, "", "", "", NumberTable.GetNumber(14972))

        Me.coloresfondo()
    End Sub

    ''' <summary>
    ''' SelectColor8 is the last handler inside the region. The other eight come after the two
    ''' form-opening methods but follow the same steps.
    ''' </summary>
    Private Sub SelectColor8(sender As Object, e As EventArgs) Handles txt_color8.Click, Lb_color8.Click
        _selectedOption = NumberTable.GetNumber(14976)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14980) <> 0, campos, NumberTable.GetNumber(14984) <> 0, "", "", "", NumberTable.GetNumber(14988))

        Me.coloresfondo()
    End Sub
#End Region

    ''' <summary>
    ''' A new form is created on every click and shown without blocking, so several copies can be
    ''' open at the same time.
    ''' </summary>
    Private Sub OpenDataProtectionForm(sender As Object, e As EventArgs) Handles cmdProteccion.Click
        ' OleDbConnection is a reference type, so the new form gets this form's connection object,
        ' not a separate connection.
        Dim fPro As New frmProteccionDatos(_connection, _diskPath, _companyCode, _resizer, _applicationPath)    'pasamos datos necesarios al formulario
        ' Show is called without an owner, so the new window is not an owned window of this form
        ' and stays independent of it.
        fPro.Show()
    End Sub

    ''' <summary>
    ''' This form comes from the Instance accessor instead of New, so whether a second click reuses
    ''' an open window depends on that accessor.
    ''' </summary>
    Private Sub OpenQrCodeForm(sender As Object, e As EventArgs) Handles cmdCodigoQR.Click
        ' This accessor takes four values and no _resizer, unlike the Instance calls elsewhere in
        ' this class, so the QR screen gets no resizer from here.
        Dim f As CodigoQR.frmPrincipal = CodigoQR.frmPrincipal.Instance(_connection, _diskPath, _companyCode, _applicationPath)
        ' The returned form is shown modeless. Calling Show on a form that is already visible
        ' leaves it open.
        f.Show()
    End Sub

    ''' <summary>
    ''' The label is listed before the text box in this Handles clause. That order has no effect,
    ''' and both clicks run the same code.
    ''' </summary>
    Private Sub SelectColor9(sender As Object, e As EventArgs) Handles Lb_color9.Click, txt_color9.Click
        _selectedOption = NumberTable.GetNumber(14992)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        ' campos is rebuilt on every click, so a change to _diskPath or _companyCode made
        ' elsewhere on the form is picked up by the next colour click.
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(14996) <> 0, campos, NumberTable.GetNumber(15000) <> 0, "", "", "", NumberTable.GetNumber(15004))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor10(sender As Object, e As EventArgs) Handles Lb_color10.Click, txt_color10.Click
        ' The step of four carries on past the form-opening methods: SelectColor9 ended at 15004
        ' and SelectColor10 starts at 15008.
        _selectedOption = NumberTable.GetNumber(15008)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15012) <> 0, campos, NumberTable.GetNumber(15016) <> 0, "", "", "", NumberTable.GetNumber(15020))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor11(sender As Object, e As EventArgs) Handles txt_color11.Click, Lb_color11.Click
        _selectedOption = NumberTable.GetNumber(15024)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        ' The sixth argument is taken from 15032 here. Its truth depends only on whether that
        ' lookup is non-zero, as in the other handlers.
        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15028) <> 0, campos, NumberTable.GetNumber(15032) <> 0, "", "", "", NumberTable.GetNumber(15036))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor12(sender As Object, e As EventArgs) Handles Lb_color12.Click, txt_color12.Click
        _selectedOption = NumberTable.GetNumber(15040)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15044) <> 0, campos, NumberTable.GetNumber(15048) <> 0, "", "", "", NumberTable.GetNumber(15052))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor13(sender As Object, e As EventArgs) Handles Lb_color13.Click, txt_color13.Click
        ' SelectColor13 owns 15056 to 15068. Copying a handler without renumbering all four
        ' lookups would make two swatches store the same settings.
        _selectedOption = NumberTable.GetNumber(15056)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15060) <> 0, campos, NumberTable.GetNumber(15064) <> 0, "", "", "", NumberTable.GetNumber(15068))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor14(sender As Object, e As EventArgs) Handles Lb_color14.Click, txt_color14.Click
        _selectedOption = NumberTable.GetNumber(15072)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15076) <> 0, campos, NumberTable.GetNumber(15080) <> 0, "", "", "", NumberTable.GetNumber(15084))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor15(sender As Object, e As EventArgs) Handles Lb_color15.Click, txt_color15.Click
        ' _selectedOption is overwritten before the write starts. If the lookup itself throws, the
        ' field keeps the option chosen earlier.
        _selectedOption = NumberTable.GetNumber(15088)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15092) <> 0, campos, NumberTable.GetNumber(15096) <> 0, "", "", "", NumberTable.GetNumber(15100))

        Me.coloresfondo()
    End Sub

    Private Sub SelectColor16(sender As Object, e As EventArgs) Handles Lb_color16.Click, txt_color16.Click
        ' SelectColor16 holds the highest table numbers in this file, 15104 to 15116.
        _selectedOption = NumberTable.GetNumber(15104)
        Dim strUpdate As String = StringTable.GetString(50495) & _selectedOption & StringTable.GetString(8740)
        Dim campos As String = StringTable.GetString(26964) & _diskPath & _companyCode & StringTable.GetString(8737)

        _database.Update_BD_Local(StringTable.GetString(50514), strUpdate, "", NumberTable.GetNumber(15108) <> 0, campos, NumberTable.GetNumber(15112) <> 0, "", "", "", NumberTable.GetNumber(15116))

        ' The repaint is the final step here as well. Any extra step that must see the new colours
        ' belongs after this call.
        Me.coloresfondo()
    End Sub

End Class
