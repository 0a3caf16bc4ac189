' Replaces the form's _cadenaTres value with a paired string from a fixed table of 39 key/result
' pairs, both read from FormResources.StringTable by numeric index. ResolveCaption keeps no state
' of its own and reads _cadenaTres, declared in another part of the partial class, on each call.
' Keys are compared with an upper-cased copy of the value, and a value that matches no key passes
' through unchanged.
Partial Public Class frm_Principal
    Inherits Form


    ''' <summary>
    ''' Returns the result paired with the first key equal to UCase(_cadenaTres), or _cadenaTres
    ''' itself when no key matches.
    ''' </summary>
    Friend Function ResolveCaption() As String
        ' The value is copied before upper-casing, so the no-match path returns it with its
        ' original casing. Only the Select expression is upper-cased.
        Dim _Regional As String = _cadenaTres
        ' UCase runs once. The Case entries then call GetString in order, so lookups stop at the
        ' first match and later entries are never read. If two key indexes give the same text, the
        ' earlier Case wins.
        Select Case UCase(_Regional)
            ' Each line pairs a key index with a result index. A value whose upper-cased form
            ' equals the text at index 571 yields the text at index 1491.
            Case FormResources.StringTable.GetString(571) : _Regional = FormResources.StringTable.GetString(1491)
            Case FormResources.StringTable.GetString(179) : _Regional = FormResources.StringTable.GetString(1518)
            Case FormResources.StringTable.GetString(598) : _Regional = FormResources.StringTable.GetString(1551)
            Case FormResources.StringTable.GetString(625) : _Regional = FormResources.StringTable.GetString(1588)
            Case FormResources.StringTable.GetString(648) : _Regional = FormResources.StringTable.GetString(1629)
            Case FormResources.StringTable.GetString(673) : _Regional = FormResources.StringTable.GetString(1664)
            Case FormResources.StringTable.GetString(698) : _Regional = FormResources.StringTable.GetString(1699)
            Case FormResources.StringTable.GetString(729) : _Regional = FormResources.StringTable.GetString(1736)
            Case FormResources.StringTable.GetString(752) : _Regional = FormResources.StringTable.GetString(1797)
            Case FormResources.StringTable.GetString(773) : _Regional = FormResources.StringTable.GetString(1828)
            Case FormResources.StringTable.GetString(796) : _Regional = FormResources.StringTable.GetString(1861)
            Case FormResources.StringTable.GetString(823) : _Regional = FormResources.StringTable.GetString(1904)
            Case FormResources.StringTable.GetString(850) : _Regional = FormResources.StringTable.GetString(1941)
            Case FormResources.StringTable.GetString(875) : _Regional = FormResources.StringTable.GetString(1976)
            Case FormResources.StringTable.GetString(906) : _Regional = FormResources.StringTable.GetString(2031)
            Case FormResources.StringTable.GetString(937) : _Regional = FormResources.StringTable.GetString(2064)
            Case FormResources.StringTable.GetString(964) : _Regional = FormResources.StringTable.GetString(2115)
            Case FormResources.StringTable.GetString(993) : _Regional = FormResources.StringTable.GetString(2148)
            Case FormResources.StringTable.GetString(1022) : _Regional = FormResources.StringTable.GetString(2199)
            Case FormResources.StringTable.GetString(1057) : _Regional = FormResources.StringTable.GetString(2232)
            Case FormResources.StringTable.GetString(1084) : _Regional = FormResources.StringTable.GetString(2285)
            Case FormResources.StringTable.GetString(1109) : _Regional = FormResources.StringTable.GetString(2314)
            Case FormResources.StringTable.GetString(1136) : _Regional = FormResources.StringTable.GetString(2371)
            Case FormResources.StringTable.GetString(1167) : _Regional = FormResources.StringTable.GetString(2406)
            Case FormResources.StringTable.GetString(1198) : _Regional = FormResources.StringTable.GetString(2441)
            Case FormResources.StringTable.GetString(1227) : _Regional = FormResources.StringTable.GetString(2472)
            Case FormResources.StringTable.GetString(1244) : _Regional = FormResources.StringTable.GetString(2491)
            Case FormResources.StringTable.GetString(1271) : _Regional = FormResources.StringTable.GetString(2520)
            Case FormResources.StringTable.GetString(1292) : _Regional = FormResources.StringTable.GetString(2549)
            Case FormResources.StringTable.GetString(1309) : _Regional = FormResources.StringTable.GetString(2588)
            Case FormResources.StringTable.GetString(1326) : _Regional = FormResources.StringTable.GetString(2629)
            Case FormResources.StringTable.GetString(1333) : _Regional = FormResources.StringTable.GetString(2674)
            Case FormResources.StringTable.GetString(1350) : _Regional = FormResources.StringTable.GetString(2699)
            Case FormResources.StringTable.GetString(1375) : _Regional = FormResources.StringTable.GetString(2734)
            Case FormResources.StringTable.GetString(1396) : _Regional = FormResources.StringTable.GetString(2753)
            Case FormResources.StringTable.GetString(1413) : _Regional = FormResources.StringTable.GetString(2778)
            Case FormResources.StringTable.GetString(1432) : _Regional = FormResources.StringTable.GetString(2805)
            Case FormResources.StringTable.GetString(1451) : _Regional = FormResources.StringTable.GetString(2832)
            ' This is the last pair, and there is no Case Else. A value that matches none of the
            ' 39 keys leaves _Regional holding the copy made before the Select.
            Case FormResources.StringTable.GetString(1472) : _Regional = FormResources.StringTable.GetString(2861)
        End Select

        ' The result is either a table entry or the unchanged field value, never the upper-cased
        ' copy.
        Return _Regional
    End Function

End Class
