' Holds application-wide state that every form shares through this module, such as the OleDb
' connection, helper objects, current user, language code, and form size and location. It also
' provides three helpers. One probes internet access with a web request. The other two translate
' LanguageCode into folder-style names through fixed tables, so LanguageCode must be assigned
' before either is called.
Imports System.Data.OleDb
Namespace AppCore
Module AppGlobals
    Friend Connection As OleDbConnection
    Friend Resizer As Utilidades.Redimensionar
    Friend ColorTheme As Utilidades.Colorear
    Friend ProjectPath As String
    Friend Languages As Utilidades.Idiomas
    Friend LanguageCode As String
    Friend Database As Utilidades.ConexionBD
    Friend DataFolder As String
    Friend CurrentUser As String
    Friend Utilities As Utilidades.Utilidades1
    Friend ReportTitle As String
    Friend FormSize As Size
    Friend FormLocation As Point
    Friend StatusMessage As String = ""
    Friend ErrorMessage As String = ""
    Friend ThemeName As String
    Friend InitialValues As New Utilidades.VariablesIniciales

    ''' <summary>
    ''' Any exception while getting the response, including error status codes and timeouts, is
    ''' reported as no connection; the response is closed so its connection is released.
    ''' </summary>
    Public Function HasInternetConnection() As Boolean
        Dim uri As New System.Uri("http://www.google.com")
        Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(uri)
        Try
            Dim response As System.Net.WebResponse = request.GetResponse()
            response.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function GetLanguageName() As String
        ' Codes without a dash are lowercased and prefixed, so "ES" yields "Actualizacioneses"; a
        ' code left as Nothing makes Contains throw.
        If Not LanguageCode.Contains("-") Then
            Dim lowerCode As String = LCase(LanguageCode)
            Return "Actualizaciones" & lowerCode
        Else
            Dim carpeta As String = ""
            ' Dashed codes not listed here match no case and return an empty string.
            Select Case (LanguageCode)
                Case ("-")
                    carpeta = "1EVAL2016"
                Case ("1ª EVAL-2017")
                    carpeta = "1EVAL"
                Case ("2ª EVAL-2017")
                    carpeta = "2EVAL"
                Case ("3ª EVAL-2017")
                    carpeta = "3EVAL"
                Case ("4ª EVAL-2017")
                    carpeta = "4EVAL"
                Case ("1ª EVAL-2018")
                    carpeta = "1EVAL2018"
                Case ("2ª EVAL-2018")
                    carpeta = "2EVAL2018"
                Case ("3ª EVAL-2018")
                    carpeta = "3EVAL2018"
                Case ("4ª EVAL-2018")
                    carpeta = "4EVAL2018"
                Case ("1ª EVAL-2019")
                    carpeta = "1EVAL2019"
                Case ("2ª EVAL-2019")
                    carpeta = "2EVAL2019"
                Case ("3ª EVAL-2019")
                    carpeta = "3EVAL2019"
            End Select
            Return carpeta
        End If
    End Function
    Friend Function GetLanguageLabel() As String
        Dim car As String = LanguageCode
        ' Unlike GetLanguageName, this returns unmatched codes unchanged, and it maps "1ª
        ' EVAL-2017" and "-" to different names than GetLanguageName does.
        Select Case (car)
            Case ("1ª EVAL-2017")
                car = "4EVAL2016"
            Case ("-")
                car = "1EVAL"
            Case ("2ª EVAL-2017")
                car = "2EVAL"
            Case ("3ª EVAL-2017")
                car = "3EVAL"
            Case ("4ª EVAL-2017")
                car = "4EVAL"
            Case ("1ª EVAL-2018")
                car = "1EVAL2018"
            Case ("2ª EVAL-2018")
                car = "2EVAL2018"
            Case ("3ª EVAL-2018")
                car = "3EVAL2018"
        End Select
        Return car
    End Function

End Module
End Namespace
