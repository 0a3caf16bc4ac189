Imports Buscar.Support

Partial Public Class frm_Principal
    Inherits Form

    ''' <summary>
    ''' buscar reads this on every call, so it must hold the typed word first.
    ''' </summary>
    Private _searchText As String

    ''' <summary>
    ''' Select Case runs only the first case that matches. If two lookups returned the same word,
    ''' only the earlier routine would run.
    ''' </summary>
    Public Sub buscar()
        ' Only the upper-cased word is compared, so a looked-up key that is not upper-case can
        ' never match. A word that matches no case does nothing.
        Select Case UCase(_searchText)
            Case StringLookup.GetString(92)
                ValidateUnit()
            Case StringLookup.GetString(109)
                ValidateAuthor()
            Case StringLookup.GetString(124)
                ValidateCategory()
            Case StringLookup.GetString(141)
                ValidateColors()
            Case StringLookup.GetString(168)
                ValidatePublisher()
            Case StringLookup.GetString(191)
                SearchEmployees()
            Case StringLookup.GetString(210)
                ValidatePaymentMethod()
            Case StringLookup.GetString(398)
                ValidateProviderForm()
            Case StringLookup.GetString(421)
                ValidateProductForm()
            Case StringLookup.GetString(440)
                BuildServiceSearch()
            Case StringLookup.GetString(459)
                BuildPackSearch()
            Case StringLookup.GetString(476)
                BuildSpaSearch()
            Case StringLookup.GetString(511)
                ValidateProvider()
            Case StringLookup.GetString(528)
                ValidateBrand()
            Case StringLookup.GetString(541)
                ValidateSize()
            Case StringLookup.GetString(554)
                BuildFullProductLabel()
            Case StringLookup.GetString(603)
                BuildProductSearch()
            Case StringLookup.GetString(656)
                BuildBasicProductLabel()
            Case StringLookup.GetString(703)
            Case StringLookup.GetString(764)
                ValidateSection()
            Case StringLookup.GetString(783)
                ValidateSeason()
            Case StringLookup.GetString(804)
                ValidateGenre()
            Case StringLookup.GetString(819)
                ValidateLanguage()
            Case StringLookup.GetString(834)
                ValidateRace()
        End Select
    End Sub

End Class
