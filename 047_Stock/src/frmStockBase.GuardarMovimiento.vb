' Records one stock movement for the selected article by building two SQL fragment strings, one
' for a movement row (insert) and one for the article row (update), then handing both to the
' database wrapper. The fragments come from the string pool, and each value is closed with the
' same pooled separator. _currentMode picks which amounts change and how, and the locale picks how
' text boxes are converted to numbers. It relies on state set elsewhere in the form: _articleId,
' _employeeCode, _captionText, and the migration fields loaded by CargarDatosMigracion.
' OnAcceptClicked calls it only after the confirmation dialog returns OK and before ResetForm
' clears that state.
#Region "Imports"

Option Explicit On

Imports Core

#End Region

Partial Public Class frmStockBase
    Inherits System.Windows.Forms.Form

#Region "Funciones/Sub"

    ''' <summary>
    ''' Reads the quantity boxes again rather than taking values from OnAcceptClicked, so a change
    ''' to which box a mode uses has to be made both here and in ValidateInputs.
    ''' </summary>
    Private Sub SaveStockMovement()

        ' act is passed to both database calls as-is. It starts from the migration flag and is
        ' overridden below for some modes.
        Dim act As Boolean = _hasMigrationData

        ' And, not AndAlso, so the text comparison also runs when the flag is off. Its result is
        ' only used when the flag is on.
        If _hasMigrationData And _migrationText = StringPool.GetText(35476) Then
            act = EmbeddedResourceReader.GetConfigNumber(13676) <> 0
        End If

        ' The insert fragment is sent before the price, cost and margin fragments are added to
        ' update, so the two strings are finished at different points.
        Dim insert As String = "", update As String = ""

        ' The article id, product name and raw mode open every insert, whatever the mode.
        insert &= String.Concat(StringPool.GetText(35493), CStr(_articleId), StringPool.GetText(10540))
        insert &= String.Concat(StringPool.GetText(35508), txtNomProd.Text, StringPool.GetText(10540))
        insert &= String.Concat(StringPool.GetText(35523), CStr(_currentMode), StringPool.GetText(10540))

        ' Each case value is the mode minus an offset. Values 1 and 5 match no case and add
        ' nothing to update here. Their movement is still inserted and the article row still gets
        ' price and cost below.
        Select Case _currentMode - EmbeddedResourceReader.GetConfigNumber(13680)

            Case 0

                ' This is the first of three locale groups repeated throughout. It applies only
                ' when _captionText differs from the pooled default, so the default caption always
                ' falls through to the other two groups.
                If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
                    _captionText <> StringPool.GetText(3608) Then
                    ' The existing value comes from GetFieldValue keyed by the caption, not by the
                    ' article alone. The box is added with Val, which never throws: for example,
                    ' 20 stored and "5" typed writes 25.
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetFieldValue(_articleId, _captionText) + Val(text_Unidades.Text)), StringPool.GetText(10540))

                ElseIf AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    ' In this locale group CDbl converts using the current culture and throws on
                    ' text that is not a number. ValidateInputs checks only some boxes per mode,
                    ' so an unchecked empty box can fail here.
                    update &= String.Concat(StringPool.GetText(35547), CStr(GetUnitPrice(_articleId) + CDbl(text_Unidades.Text) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) + CDbl(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35564), CStr(GetCurrentStock(_articleId) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                Else
                    ' Val reads only leading digits with a period as the decimal mark, so "1,5"
                    ' counts as 1 and "" as 0. Here the box is added to both the price and the
                    ' stock readings.
                    update &= String.Concat(StringPool.GetText(35547), CStr(GetUnitPrice(_articleId) + Val(text_Unidades.Text) + Val(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) + Val(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35564), CStr(GetCurrentStock(_articleId) + Val(txt_udCI.Text)), StringPool.GetText(10540))
                End If

            ' Unlike case 0, this case and case 4 subtract the units from the cost-column value
            ' and add them to the minimum-stock value.
            Case 2

                If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
                    _captionText <> StringPool.GetText(3608) Then
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetFieldValue(_articleId, _captionText) - Val(text_Unidades.Text)), StringPool.GetText(10540))

                ElseIf AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + CDbl(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - CDbl(text_Unidades.Text)), StringPool.GetText(10540))

                Else
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + Val(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - Val(text_Unidades.Text)), StringPool.GetText(10540))

                End If

            ' The values in this case are written as typed, not added to a stored value, so the
            ' result does not depend on what the article held before.
            Case 3

                If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
                    _captionText <> StringPool.GetText(3608) Then
                    update &= String.Concat(StringPool.GetText(35534), CStr(Val(text_Unidades.Text)), StringPool.GetText(10540))

                ElseIf AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    update &= String.Concat(StringPool.GetText(35620), CStr(CDbl(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(CDbl(text_Unidades.Text)), StringPool.GetText(10540))
                    ' This fixed fragment sits between the values and carries no number of its
                    ' own.
                    update &= StringPool.GetText(35637)
                    update &= String.Concat(StringPool.GetText(35656), CStr(CDbl(txt_udCI.Text)), StringPool.GetText(10540))

                Else
                    update &= String.Concat(StringPool.GetText(35620), CStr(Val(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(Val(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= StringPool.GetText(35637)
                    update &= String.Concat(StringPool.GetText(35656), CStr(Val(txt_udCI.Text)), StringPool.GetText(10540))

                End If

                ' This case alone adds an extra insert fragment built from txt_udCI, converted
                ' with the same locale rule.
                If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    insert &= String.Concat(StringPool.GetText(35697), CStr(CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                Else
                    insert &= String.Concat(StringPool.GetText(35697), CStr(Val(txt_udCI.Text)), StringPool.GetText(10540))
                End If

            Case 4

                If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
                    _captionText <> StringPool.GetText(3608) Then
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetFieldValue(_articleId, _captionText) - Val(text_Unidades.Text)), StringPool.GetText(10540))

                ElseIf AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + CDbl(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - CDbl(text_Unidades.Text)), StringPool.GetText(10540))

                Else
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + Val(text_Unidades.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - Val(text_Unidades.Text)), StringPool.GetText(10540))

                End If

                ' IdAudio is changed only in this case, so a later help or voice action plays this
                ' audio.
                LocucionVoz1.IdAudio = CStr(EmbeddedResourceReader.GetConfigNumber(13796))

            Case 6

                ' Cases 6, 7 and 8 record the operator code. OnAcceptClicked sets it from the
                ' dialog only in some modes; otherwise it keeps the value ResetForm set.
                insert &= String.Concat(StringPool.GetText(35726), CStr(_employeeCode), StringPool.GetText(10540))

                If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                Else
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) + Val(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) - Val(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) + Val(txt_udCI.Text)), StringPool.GetText(10540))
                End If

                ' This replaces the migration-based act for this mode, whatever the migration text
                ' was.
                act = EmbeddedResourceReader.GetConfigNumber(13816) <> 0

            Case 8

                insert &= String.Concat(StringPool.GetText(35726), CStr(_employeeCode), StringPool.GetText(10540))

                If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    ' Case 8 changes only the current stock, taking away txt_udCI. For example, 10
                    ' in stock and "3" typed writes 7.
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) - CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                Else
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) - Val(txt_udCI.Text)), StringPool.GetText(10540))
                End If

                act = EmbeddedResourceReader.GetConfigNumber(13836) <> 0

            Case 7

                insert &= String.Concat(StringPool.GetText(35726), CStr(_employeeCode), StringPool.GetText(10540))

                If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                    AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) - CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) - CDbl(txt_udCI.Text)), StringPool.GetText(10540))
                Else
                    update &= String.Concat(StringPool.GetText(35605), CStr(GetMinimumStock(_articleId) - Val(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35534), CStr(GetUnitCost(_articleId) + Val(txt_udCI.Text)), StringPool.GetText(10540))
                    update &= String.Concat(StringPool.GetText(35745), CStr(GetCurrentStock(_articleId) - Val(txt_udCI.Text)), StringPool.GetText(10540))
                End If

                act = EmbeddedResourceReader.GetConfigNumber(13856) <> 0

        End Select


        ' The main quantity fragment of the insert follows. Three modes take it from txt_udCI, one
        ' takes the sum of both boxes, and every other mode takes text_Unidades.
        If _currentMode = EmbeddedResourceReader.GetConfigNumber(13860) _
                Or _currentMode = EmbeddedResourceReader.GetConfigNumber(13864) _
                Or _currentMode = EmbeddedResourceReader.GetConfigNumber(13868) Then

            If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                insert &= String.Concat(StringPool.GetText(35786), CStr(CDbl(txt_udCI.Text)), StringPool.GetText(10540))
            Else
                insert &= String.Concat(StringPool.GetText(35786), CStr(Val(txt_udCI.Text)), StringPool.GetText(10540))
            End If

        ElseIf _currentMode = EmbeddedResourceReader.GetConfigNumber(13888) Then

            If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                ' For example, text_Unidades "4" and txt_udCI "2" give 6.
                insert &= String.Concat(StringPool.GetText(35786), CStr(CDbl(text_Unidades.Text) + CDbl(txt_udCI.Text)), StringPool.GetText(10540))
            Else
                insert &= String.Concat(StringPool.GetText(35786), CStr(Val(text_Unidades.Text) + Val(txt_udCI.Text)), StringPool.GetText(10540))
            End If

        Else

            If AppState.CurrentLocale = StringPool.GetText(794) Or AppState.CurrentLocale = StringPool.GetText(735) Or
                AppState.CurrentLocale.Contains(StringPool.GetText(769)) Or AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
                insert &= String.Concat(StringPool.GetText(35786), CStr(CDbl(text_Unidades.Text)), StringPool.GetText(10540))
            Else
                insert &= String.Concat(StringPool.GetText(35786), CStr(Val(text_Unidades.Text)), StringPool.GetText(10540))
            End If

        End If

        ' Cost is inserted as raw text, unlike the quantities, so an empty box gives an empty
        ' value between the fragments.
        insert &= String.Concat(StringPool.GetText(35805), txtCoste.Text, StringPool.GetText(10540))
        ' An empty observation box is replaced by a pooled value. IIf evaluates both arguments,
        ' which is harmless here because neither has side effects.
        insert = insert & StringPool.GetText(35818) & IIf(txtObs.Text = "", StringPool.GetText(10433), txtObs.Text) & StringPool.GetText(10540)
        ' ToShortDateString follows the current culture, so the stored date text changes with the
        ' machine's regional settings.
        insert &= String.Concat(StringPool.GetText(35845), DateTime.Now.ToShortDateString(), StringPool.GetText(10540))

        ' This extra fixed fragment is added only for one locale and three modes, after the date.
        If AppState.CurrentLocale.Contains(StringPool.GetText(815)) Then
            If _currentMode = EmbeddedResourceReader.GetConfigNumber(13932) _
                    Or _currentMode = EmbeddedResourceReader.GetConfigNumber(13936) _
                    Or _currentMode = EmbeddedResourceReader.GetConfigNumber(13940) Then
                insert &= StringPool.GetText(35858)
            End If
        End If

        ' Movements under the caption-keyed locale group also store the caption, which ties them
        ' to the same row the update targets below.
        If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
            _captionText <> StringPool.GetText(3608) Then
            insert &= String.Concat(StringPool.GetText(35879), _captionText, StringPool.GetText(10540))
        End If

        ' Only one mode adds the stock currently shown and the cost box's Tag. The Tag is joined
        ' with &, so Nothing becomes an empty string.
        If _currentMode = EmbeddedResourceReader.GetConfigNumber(13952) Then
            insert &= String.Concat(StringPool.GetText(35916), txtStocActual.Text, StringPool.GetText(10540))
            insert = insert & StringPool.GetText(35953) & txtCoste.Tag & StringPool.GetText(10540)
        End If

        ' This is the only insert call, and it is made before the update. The two are separate
        ' calls, and nothing here undoes the insert if the update call fails.
        _database.Insert_BD_Local(StringPool.GetText(35984), insert, _migrationText, act, "")

        ' Every mode, including those with no case above, sets the cost and price from the boxes
        ' as typed.
        update &= String.Concat(StringPool.GetText(36013), txtCoste.Text, StringPool.GetText(10540))
        update &= String.Concat(StringPool.GetText(36026), txtPrecio.Text, StringPool.GetText(10540))

        If (AppState.CurrentLocale.Contains(StringPool.GetText(855)) Or AppState.CurrentLocale.Contains(StringPool.GetText(910)) Or
            AppState.CurrentLocale.Contains(StringPool.GetText(891)) Or AppState.CurrentLocale.Contains(StringPool.GetText(876))) And
            _captionText <> StringPool.GetText(3608) Then

            ' The If operator evaluates only the chosen branch, so CDbl of the box runs only when
            ' it is not empty. A non-numeric, non-empty price still throws. An empty box uses a
            ' configured default.
            Dim precio As Double = CDbl(If(txtPrecio.Text = "", CDbl(EmbeddedResourceReader.GetConfigNumber(13972)), CDbl(txtPrecio.Text)))
            Dim coste As Double = CDbl(If(txtCoste.Text = "", CDbl(EmbeddedResourceReader.GetConfigNumber(13984)), CDbl(txtCoste.Text)))

            ' The margin is price minus cost, formatted with configured digits and options. For
            ' example, 12.5 and 8 give 4.5 before formatting.
            update &= String.Concat(StringPool.GetText(36041), FormatNumber(precio - coste, EmbeddedResourceReader.GetConfigNumber(13988), CType(EmbeddedResourceReader.GetConfigNumber(13992), TriState), CType(EmbeddedResourceReader.GetConfigNumber(13996), TriState), CType(EmbeddedResourceReader.GetConfigNumber(14000), TriState)), StringPool.GetText(10540))

            ' The update's WHERE text is built from the article id and the caption together, so a
            ' caption with no matching row updates nothing.
            _database.Update_BD_Local(StringPool.GetText(36056), update, _migrationText, act, String.Concat(StringPool.GetText(36087), CStr(_articleId), StringPool.GetText(36116), _captionText, StringPool.GetText(24999)), EmbeddedResourceReader.GetConfigNumber(14028) <> 0, "", "", "", CLng(EmbeddedResourceReader.GetConfigNumber(14032)))

        Else

            ' Outside the caption-keyed group the row is selected by article id alone, and a
            ' different pooled table name is used.
            _database.Update_BD_Local(StringPool.GetText(34316), update, _migrationText, act, String.Concat(StringPool.GetText(36151), CStr(_articleId)), EmbeddedResourceReader.GetConfigNumber(14036) <> 0, "", "", "", CLng(EmbeddedResourceReader.GetConfigNumber(14040)))

        End If

    End Sub

#End Region


End Class
