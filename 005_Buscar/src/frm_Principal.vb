' Routes a search request held by the form to one of many search or build routines, chosen by
' text. The stored search text is upper-cased and compared against strings fetched by index from
' StringLookup, and the first equal string picks the routine to run.
Imports Buscar.Support

Partial Public Class frm_Principal
    Inherits Form

    ''' <summary>
    ''' This is the only input buscar reads, so set it before calling buscar.
    ''' </summary>
    Private _searchText As String

    Public Sub buscar()
        ' Only the input is upper-cased, so a case can match only when its looked-up string is
        ' itself upper case. Cases are tried top to bottom and the first equal one wins. Text that
        ' equals none of them runs no routine, since there is no Case Else.
        Select Case UCase(_searchText)
            Case StringLookup.GetString(92)
                SearchUnit()
            Case StringLookup.GetString(109)
                SearchAuthor()
            Case StringLookup.GetString(124)
                SearchCategory()
            Case StringLookup.GetString(141)
                SearchColors()
            Case StringLookup.GetString(168)
                SearchPublisher()
            Case StringLookup.GetString(191)
                SearchEmployees()
            Case StringLookup.GetString(210)
                SearchPaymentMethod()
            Case StringLookup.GetString(398)
                SearchProviderForm()
            Case StringLookup.GetString(421)
                SearchProductForm()
            Case StringLookup.GetString(440)
                BuildServiceSearch()
            Case StringLookup.GetString(459)
                BuildPackSearch()
            Case StringLookup.GetString(476)
                BuildSpaSearch()
            Case StringLookup.GetString(511)
                SearchProvider()
            Case StringLookup.GetString(528)
                SearchBrand()
            Case StringLookup.GetString(541)
                SearchSize()
            Case StringLookup.GetString(554)
                BuildFullProductSearch()
            Case StringLookup.GetString(603)
                BuildProductSearch()
            Case StringLookup.GetString(656)
                BuildBasicProductSearch()
            Case StringLookup.GetString(703)
            Case StringLookup.GetString(764)
                SearchSection()
            Case StringLookup.GetString(783)
                SearchSeason()
            Case StringLookup.GetString(804)
                SearchGenre()
            Case StringLookup.GetString(819)
                SearchLanguage()
            Case StringLookup.GetString(834)
                SearchRace()
        End Select
    End Sub

End Class
