Namespace Global.App

    Partial Module AppGlobals
        ' Los pasos previos de ValidateCompanyData y ValidateLicense. Lo que preparaban no está en este
        ' repositorio (ninguna línea lo deja ver): no hacen nada, y cada comprobación lee sus datos como está escrita.
        Private Sub PrepareCompanyCheck()
        End Sub

        Private Sub PrepareLicenseCheck()
        End Sub
    End Module
End Namespace
