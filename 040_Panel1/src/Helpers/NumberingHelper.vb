' Builds document numbers and offers two small connection helpers. BuildNextNumber joins a label
' chosen by ResolveCodeLabel from the document type with the day, first code, month, second code
' and two-digit year. It then reads a stored date for the code pair, may rebuild the date part
' from that stored date, and may write today's date back. Last, it appends the final two
' characters of the current counter value from Utilidades1. All query text, labels and padding
' come from indexed lookups in StringConstants.
Imports System.Web
Imports System.Drawing.Imaging
Imports System.Net.NetworkInformation
Imports CondicionesUso
Imports msCounter
Imports Utilidades
Imports System.Data.OleDb

Namespace Helpers
Module NumberingHelper
    ''' <summary>
    ''' Two-character code strings visible across the assembly; the sequence skips several values,
    ''' so no code can be derived from its position.
    ''' </summary>
    Friend Const Code01 As String = "01"
    Friend Const Code02 As String = "02"
    Friend Const Code03 As String = "03"
    Friend Const Code04 As String = "04"
    Friend Const Code05 As String = "05"
    Friend Const Code06 As String = "06"
    Friend Const Code07 As String = "07"
    Friend Const Code08 As String = "08"
    Friend Const Code09 As String = "09"
    Friend Const Code10 As String = "10"
    Friend Const Code11 As String = "11"
    Friend Const Code13 As String = "13"
    Friend Const Code14 As String = "14"
    Friend Const Code15 As String = "15"
    Friend Const Code18 As String = "18"
    Friend Const Code19 As String = "19"
    Friend Const Code25 As String = "25"
    Friend Const Code26 As String = "26"
    Friend Const Code27 As String = "27"
    Friend Const Code28 As String = "28"
    Friend Const Code29 As String = "29"

    ''' <summary>
    ''' Maps a document type to its label by comparing against strings from the shared table; a type
    ''' that matches no case returns the empty label, so the number then starts directly with the
    ''' day.
    ''' </summary>
    Friend Function ResolveCodeLabel(ByVal documentType As String) As String
        Dim label As String = ""
        Dim selected As String = documentType
        Select Case selected

            Case StringConstants.c66c9eee658244878be2a5997a234f30d(9962)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10208)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(9983)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10213)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10000)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10218)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10017)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10223)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10024)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(5536)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10045)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10228)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(5541)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10233)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8546)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10238)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8573)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10243)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10070)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10248)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10091)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10253)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10110)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10258)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10129)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10263)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10150)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10268)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10161)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10273)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10178)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10278)
            ' Shares its label with the case above, so two distinct document types produce the
            ' same number prefix.
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(10189)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10278)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8600)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10283)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8623)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10288)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8648)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10293)
            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8673)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10298)

            Case StringConstants.c66c9eee658244878be2a5997a234f30d(8704)
                label = StringConstants.c66c9eee658244878be2a5997a234f30d(10303)

        End Select
        Return label
    End Function

    Friend Function BuildNextNumber(ByVal documentType As String, ByVal firstCode As String, ByVal secondCode As String, ByVal connection As Utilidades.ConexionBD) As String
        Dim number As String = ""

        Dim lastDate As DateTime
        Dim needsUpdate As Boolean

        ' Assigning the Integer day to a String converts it implicitly, so day 7 yields the
        ' one-character text "7" before padding.
        Dim dayText As String = Now.Day
        Dim monthText As String = Now.Month
        ' Keeps everything after the first two characters of the year, which is the last two
        ' digits for a four-digit year.
        Dim yearText As String = Now.Year.ToString.Substring(2)
        ' Day and month of one character are prefixed with a fixed table string, so each part has
        ' a constant width and the segments stay aligned.
        If dayText.Length = 1 Then dayText = StringConstants.c66c9eee658244878be2a5997a234f30d(8537) & dayText
        If monthText.Length = 1 Then monthText = StringConstants.c66c9eee658244878be2a5997a234f30d(8537) & monthText
        ' With first code "A", second code "B", day 15 and month 11, the result is the label, then
        ' "15A11B", then the two-digit year.
        number = ResolveCodeLabel(documentType) & dayText & firstCode & monthText & secondCode & yearText

        ' The code pair is concatenated straight into the query text, and only the first returned
        ' row is considered.
        Dim reader As DataTableReader = connection.ConsultaBD_DataTableReader(StringConstants.c66c9eee658244878be2a5997a234f30d(10308) & firstCode & secondCode & StringConstants.c66c9eee658244878be2a5997a234f30d(5854))
        If reader.Read Then
            ' A missing stored date marks the row for a write-back and treats the date as today.
            If IsDBNull(reader(StringConstants.c66c9eee658244878be2a5997a234f30d(10452))) Then
                needsUpdate = True
                lastDate = Now
            Else
                lastDate = reader(StringConstants.c66c9eee658244878be2a5997a234f30d(10452))
            End If

            ' When this holds, the date segments are rebuilt from the stored date instead of
            ' today; otherwise the write-back flag is cleared.
            If Date.Now.Date < lastDate.Date And Date.Now.Date > lastDate.AddDays(4).Date Then

                dayText = lastDate.Day
                monthText = lastDate.Month
                yearText = lastDate.Year.ToString.Substring(2)
                If dayText.Length = 1 Then dayText = StringConstants.c66c9eee658244878be2a5997a234f30d(8537) & dayText
                If monthText.Length = 1 Then monthText = StringConstants.c66c9eee658244878be2a5997a234f30d(8537) & monthText
                number = ResolveCodeLabel(documentType) & dayText & firstCode & monthText & secondCode & yearText
            Else
                needsUpdate = False
            End If

            If needsUpdate Then


                ' Today's date is joined into the text with VB's default Date-to-String
                ' conversion, so its format follows the current culture.
                Dim updateFields As String = StringConstants.c66c9eee658244878be2a5997a234f30d(10487) & Now.Date & StringConstants.c66c9eee658244878be2a5997a234f30d(10530)
                ' The filter uses the same concatenated code pair as the earlier query, so it
                ' targets the row that was just read.
                Dim whereClause As String = StringConstants.c66c9eee658244878be2a5997a234f30d(10533) & firstCode & secondCode & StringConstants.c66c9eee658244878be2a5997a234f30d(5854)
                connection.Update_BD_Local(StringConstants.c66c9eee658244878be2a5997a234f30d(10568), updateFields, "", True, whereClause, True, "", "", "", 1)

            End If
        End If

        Dim numerator As New Utilidades.Utilidades1(connection, firstCode, secondCode, documentType, "")
        ' Right keeps only the final two characters of the counter value, so "123" contributes
        ' "23" and a one-character value stays one character.
        number = number & Right(numerator.numeroActual(StringConstants.c66c9eee658244878be2a5997a234f30d(5446)), 2)
        Return number

    End Function

    ''' <summary>
    ''' ByRef hands the new connection back to the caller; if Open throws, the error is swallowed
    ''' and the caller receives an unopened connection.
    ''' </summary>
    Friend Sub OpenConnection(ByRef connection As OleDbConnection)
        Dim connectionString As String = StringConstants.c66c9eee658244878be2a5997a234f30d(10603)
        connection = New OleDbConnection(connectionString)
        Try
            connection.Open()
        Catch ex As Exception
        End Try
    End Sub


    Friend Function IsInternetAvailable() As Boolean
        Dim available As Boolean = False
        Try
            ' Checking general network availability first skips the ping entirely when no adapter
            ' is connected.
            If My.Computer.Network.IsAvailable Then
                ' Pings a fixed host with a 1000 ms timeout; any exception from either check
                ' leaves the result False.
                If My.Computer.Network.Ping(StringConstants.c66c9eee658244878be2a5997a234f30d(10909), 1000) Then available = True
            End If
        Catch ex As Exception
        End Try
        Return available
    End Function

End Module
End Namespace
