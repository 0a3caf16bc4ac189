' Converts the stored name in strNombreResidente into a two-line display label by matching it
' against a fixed table of names. The function reads only that private field, so the field must be
' set before the call. When nothing matches, the uppercased input comes back instead of a label.
Imports Newtonsoft.Json

Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json.Linq
Imports System.Windows.Forms.Application


Partial Public Class frmArbol
    Inherits Form

    ''' <summary>
    ''' Raw name as it was entered. Matching ignores its letter case but not its spacing or wording.
    ''' </summary>
    Private strNombreResidente As String
    ''' <summary>
    ''' Uppercases the field and compares it with each uppercased key. The first match replaces the
    ''' result with a fixed label. For example, an unmatched "abc" returns "ABC", not the original
    ''' casing.
    ''' </summary>
    Friend Function fnNombreResidente() As String
        Dim strReturn = UCase(strNombreResidente)
        ' Both sides pass through UCase, so matching stays case-insensitive whatever the Option
        ' Compare setting. Accented letters uppercase too, so "á" in the field matches "Á" in a
        ' key.
        Select Case strReturn
            Case UCase("Ing Pablo Serrano")
                ' The string literal spans two source lines, so the label carries an embedded line
                ' break. Here the role comes first and the name second.
                strReturn = "Residente
Ing Pablo Serrano"

            Case UCase("Ing Ernesto Ibarra Soto")
                strReturn = "Residente
Ing Ernesto Ibarra Soto"

            Case UCase("Ing Fabián Cordero Lima")
                strReturn = "Residente
Ing Fabián Cordero Lima"

            Case UCase("Ing Raúl Benítez")
                strReturn = "Residente
Ing Raúl Benítez"

            ' These keys are surname-first. The label reorders the name to given-name-first and
            ' puts the title and number on the second line.
            Case UCase("CASTRO NÚÑEZ RICARDO ELÍAS")
                strReturn = "Ricardo Elías Castro Núñez
Técnico No. 6125371"

            Case UCase("VEGA SALAZAR TOMÁS ANDRÉS")
                strReturn = "Tomás Andrés Vega Salazar
Técnico No. 6125372"

            Case UCase("MOLINA REYES FELIPE ARTURO")
                strReturn = "Felipe Arturo Molina Reyes
Técnico No. 6125373"

            Case UCase("CAMPOS DUARTE SAMUEL EFRAÍN")
                strReturn = "Samuel Efraín Campos Duarte
Técnico No. 6125374"

            Case UCase("ESPINOZA LARA RODRIGO ABEL")
                strReturn = "Rodrigo Abel Espinoza Lara
Técnico No. 6125375"
            Case UCase("PAREDES CIFUENTES OSCAR NICOLÁS")
                strReturn = "Oscar Nicolás Paredes Cifuentes
Técnico No. 6125371"

            Case UCase("MEJÍA SANDOVAL BRUNO ESTEBAN")
                strReturn = "Bruno Esteban Mejía Sandoval
Técnico No. 6125402"

            Case UCase("AYALA FUENTES CRISTIAN JOEL")
                strReturn = "Cristian Joel Ayala Fuentes
Técnico No. 6125373"

            Case UCase("NAVARRO PINEDA MATEO GABRIEL")
                strReturn = "Mateo Gabriel Navarro Pineda
Técnico No. 6125370"

            ' A one-word key matches only when the field holds exactly that word. A fuller name
            ' falls through unmatched.
            Case UCase("QUIROGA")
                strReturn = "Emilio Teodoro Quiroga
ayudante No. 61214101"

            Case UCase("ROSALES")
                strReturn = "Ismael Genaro Rosales
ayudante No. 61214101"

            Case UCase("VILLATORO")
                strReturn = "Rolando Aurelio Villatoro
ayudante No. 61208864"

            ' From here on, the second line holds only the role, with no number.
            Case UCase("CABRERA MONZÓN ALVARO FAUSTO")
                strReturn = "Alvaro Fausto Cabrera Monzón
Ayudante"

            Case UCase("JULIO CÉSAR TOBAR PAZ")
                strReturn = "Julio César Tobar Paz
Ayudante"

            Case UCase("SERGIO ORELLANA")
                strReturn = "Sergio Abraham Orellana Cano
Ayudante"

            Case UCase("ALFREDO SOLÍS")
                strReturn = "Alfredo Solís Ávila
Ayudante"

            Case UCase("NELSON ESTRADA")
                strReturn = "Nelson Rafael Estrada Peña
Ayudante"

            Case UCase("OCHOA BARRIOS FÉLIX RAMÓN")
                strReturn = "Félix Ramón Ochoa Barrios
Ayudante"

            Case UCase("ZAMORA ARIAS ELENA SOFÍA")
                strReturn = "Elena Sofía Zamora Arias
Ayudante"

            Case UCase("BENJAMÍN QUINTANILLA")
                strReturn = "Benjamín Quintanilla Rojas
Ayudante"

            Case UCase("EDGAR VALLADARES")
                strReturn = "Edgar Valladares Cruz
Ayudante"

            Case UCase("MONTERROSO ALDANA ELMER AUGUSTO")
                strReturn = "Elmer Augusto Monterroso Aldana
Ayudante"

            Case UCase("NOÉ OSWALDO CARIAS VIDAL")
                strReturn = "Noé Oswaldo Carías Vidal
Ayudante"


        End Select
        ' Unmatched input returns uppercased, so callers cannot rely on the original casing.
        Return strReturn
    End Function


End Class
