' Refreshes the background-color section of the main form: it marks which of sixteen numbered
' color options is current and paints sixteen color boxes from values stored in the database.
' coloresfondo first lets colorearLetraLabelColores color the option labels. It then uses the
' form-level _selectedOption to turn one label red and copy that label's caption into
' lb_color_actual. Next it queries LINEASCOLORES once for each codigo from 1 to 16 through
' _database, turning each stored R,G,B text into the BackColor of the matching txt_color box. The
' variable cod is not declared in this method, so after the call it still holds the last color
' text read.
Option Explicit On
Imports ConfRegional
Imports LocucionVoz
Imports System.Data.SqlClient 'libreria para acceder a SQLSERVER
Imports System.Drawing.Drawing2D    'libreria para dar brillos
Imports System.Security.Permissions

Partial Public Class frm_Principal
    Inherits System.Windows.Forms.Form

    Public Sub coloresfondo()
        ' colorearLetraLabelColores runs first, and the red ForeColor below is set after it, so
        ' the selected label ends up red whatever color that call gave it.
        colorearLetraLabelColores()
        ' Places lb_color_actual so it starts 14 pixels before Label15's right edge; for example
        ' Label15.Left 100 and Width 80 give Left 166. It is recomputed on every call, so it
        ' follows Label15 if that label is moved or resized.
        lb_color_actual.Left = (Label15.Left + Label15.Width) - 14           'pongo la label del color actual en la posicion

        'poner visible el recuadro del color actual
        If _selectedOption = 1 Then
            ' Each of these checks compares _selectedOption with a single number, so at most one
            ' of Lb_color1 to Lb_color16 turns red and lb_color_actual shows its text. A value
            ' outside 1 to 16 matches none, which leaves the labels as colorearLetraLabelColores
            ' set them and keeps lb_color_actual's previous text.
            Lb_color1.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color1.Text
        End If
        If _selectedOption = 2 Then
            Lb_color2.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color2.Text
        End If
        If _selectedOption = 3 Then
            Lb_color3.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color3.Text
        End If
        If _selectedOption = 4 Then
            Lb_color4.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color4.Text
        End If
        If _selectedOption = 5 Then
            Lb_color5.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color5.Text
        End If
        If _selectedOption = 6 Then
            Lb_color6.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color6.Text
        End If
        If _selectedOption = 7 Then
            Lb_color7.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color7.Text
        End If
        If _selectedOption = 8 Then
            Lb_color8.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color8.Text
        End If
        If _selectedOption = 9 Then
            Lb_color9.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color9.Text
        End If
        If _selectedOption = 10 Then
            Lb_color10.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color10.Text
        End If
        If _selectedOption = 11 Then
            Lb_color11.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color11.Text
        End If
        If _selectedOption = 12 Then
            Lb_color12.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color12.Text
        End If
        If _selectedOption = 13 Then
            Lb_color13.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color13.Text
        End If
        If _selectedOption = 14 Then
            Lb_color14.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color14.Text
        End If
        If _selectedOption = 15 Then
            Lb_color15.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color15.Text
        End If
        If _selectedOption = 16 Then
            Lb_color16.ForeColor = Color.Red
            lb_color_actual.Text = Lb_color16.Text
        End If
        'recupero del sql el color
        For i = 1 To 16 Step 1
            ' Each pass handles one codigo i from 1 to 16 and writes only the txt_color box with
            ' the same number; the three channel variables hold text until Color.FromArgb receives
            ' them.
            Dim strsql, cod2, rojo As String
            Dim verde As String
            Dim Azul As String

            ' The loop counter is concatenated as a number, so the third pass sends select * from
            ' LINEASCOLORES WHERE codigo=3.
            strsql = "select * from LINEASCOLORES WHERE codigo=" & i

            ' One query per codigo means sixteen separate reads per call, each through its own
            ' reader.
            Dim Dta As DataTableReader = _database.ConsultaBD_DataTableReader(strsql)
            ' Only the first row for a codigo is read; if no row exists, the matching txt_color
            ' box keeps whatever BackColor it already had.
            If Dta.Read() Then

                ' The sixteen blocks differ only in their target box, codigo i going to txt_color
                ' i, so a new color slot needs a new block here and a new _selectedOption check
                ' above.
                If i = 1 Then
                    ' IIf substitutes the text 250,250,250 only when valor is NULL; any other
                    ' stored value, including an empty string or one with other separators, is
                    ' used as it is.
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    ' Splitting on commas gives one part per channel: 12,200,34 yields 12, 200 and
                    ' 34. Fewer than three parts make the index reads below throw, and any parts
                    ' after the third are ignored.
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    ' The text parts are converted to Integer when passed. A part that is not a
                    ' number fails that conversion, and Color.FromArgb throws ArgumentException
                    ' for a channel outside 0 to 255. Either exception leaves the method, so boxes
                    ' for later codigo values are not painted.
                    txt_color1.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If

                If i = 2 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color2.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 3 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color3.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 4 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color4.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 5 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color5.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 6 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color6.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 7 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color7.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 8 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color8.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 9 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color9.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 10 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color10.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 11 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color11.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 12 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color12.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 13 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color13.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 14 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color14.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 15 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    txt_color15.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If
                If i = 16 Then
                    cod = IIf(IsDBNull(Dta("valor")), "250,250,250", Dta("valor"))      'si el color esta vacio pongo el color blanco
                    cod2 = cod
                    Dim arreglo() As String = cod2.Split(",")
                    rojo = arreglo(0)
                    verde = arreglo(1)
                    Azul = arreglo(2)
                    ' After this last pass, cod holds the text read for codigo 16, or for the
                    ' highest codigo that had a row.
                    txt_color16.BackColor = Color.FromArgb(rojo, verde, Azul)

                End If

            End If
            ' Closing outside the Read check releases the reader whether or not codigo i had a
            ' row, before the next pass opens a new one.
            Dta.Close()

        Next
    End Sub

End Class
