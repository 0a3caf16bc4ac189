' Looks up company-scoped report values. Most functions concatenate the company id and other keys
' into SQL text, run it through the ConexionBD passed in via ConsultaBD_DataTableReader, and turn
' the first row, or every row, into a scalar or a comma-joined string. When no row comes back,
' each lookup returns a fixed default instead of failing. Calls are independent: no function reads
' the module fields, so no call order is needed. TranslateCode and FormatMonthName work without
' the database.
Imports Graficos
Imports System.Data.OleDb


Namespace Global.Reporting
Module ReportQueries

  'Variables
  Friend FlagEnabled As Boolean = False

  ''' <summary>
  ''' Module fields exist once per process and are visible to any code in the assembly, so every
  ''' caller sees the same values.
  ''' </summary>
  Friend PrimaryConnection As OleDbConnection

  Friend SecondaryConnection As OleDbConnection
  Friend SettingText1 As String
  Friend SettingText2 As String
  Friend SettingText3 As String

  Friend SettingText4 As String
  Friend SettingText5 As String

  Friend Resizer As Utilidades.Redimensionar
  Friend Coloring As Utilidades.Colorear
  Friend Language As Utilidades.Idiomas

  Friend PrimaryColor As Color
  Friend SecondaryColor As Color
  Friend PendingText As String = ""
  Friend BufferText As String = ""

  Friend StoredNumber As Integer


  ''' <summary>
  ''' Returns the TextoEspanol of the first matching row, or "" when none matches. Each listed code
  ''' maps to itself, so any unlisted code leaves lineType as "" and that empty value is what goes
  ''' into the TipoLinea filter.
  ''' </summary>
  Friend Function GetCodeLabel(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long,
                                ByVal lineCode As String) As String

    Dim label As String = ""
    Dim lineType As String = ""

    Select Case lineCode
      Case "IVA21"
        lineType = "IVA21"
      Case "IVA10"
        lineType = "IVA10"
      Case "AJG"
        lineType = "AJG"
      Case "AJB"
        lineType = "AJB"
      Case "AJM"
        lineType = "AJM"
      Case "TCO"
        lineType = "TCO"
      Case "TOND"
        lineType = "TOND"
      Case "DR"
        lineType = "DR"
      Case "AN"
        lineType = "AN"
      Case "RE"
        lineType = "RE"
      Case "FG"
        lineType = "FG"
      Case "DM"
        lineType = "DM"

      Case "EFVO"
        lineType = "EFVO"
      Case "CCI"
        lineType = "CCI"
      Case "CCE"
        lineType = "CCE"

      Case "CRI"
        lineType = "CRI"
      Case "CRE"
        lineType = "CRE"

    End Select

    Dim query As String = "SELECT TextoEspanol" +
                          " FROM GRA_VistaLinNegativo" +
                          " WHERE Cliente='INFORMACION' AND " +
                          " TipoLinea='" + lineType + "'" +
                          " AND Empresa=" + companyId.ToString

    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      ' There is no IsDBNull check here, unlike most functions below, so the column value is
      ' assigned directly to the String.
      label = reader("TextoEspanol")
    End If

    Return label
  End Function

  ''' <summary>
  ''' Reads only the first row's Total, and returns 0 when nothing matches. An empty salesArea drops
  ''' the area filter entirely. Otherwise quotes are doubled before embedding, so O'Neil becomes
  ''' 'O''Neil' in the SQL.
  ''' </summary>
  Friend Function GetAmountFiltered(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long,
                                   ByVal salesArea As String) As Double
    Dim total As Double = 0


    Dim query As String = "select Total FROM INF_VT_VistaFacturasAnuladas WHERE Empresa=" + companyId.ToString

    If (Not salesArea = "") Then
      query = "select Total FROM INF_VT_VistaFacturasAnuladas WHERE Empresa=" + companyId.ToString + " AND AreaVentas='" + Replace(salesArea, "'", "''") + "'"
    End If


    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      total = reader("Total")
    End If

    Return total
  End Function

  ''' <summary>
  ''' A missing row or a DBNull column both yield "". IIf evaluates both branches, which is harmless
  ''' here because both are plain reads.
  ''' </summary>
  Friend Function GetRecordText(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long) As String

    Dim text As String = ""

    Dim query As String = "select AñosAExcluirValidez FROM GRA_VT_Empresa WHERE Empresa=" + companyId.ToString

    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      text = IIf(IsDBNull(reader("AñosAExcluirValidez")), "", reader("AñosAExcluirValidez"))
    End If
    Return text
  End Function

  ''' <summary>
  ''' Uses the same query as GetAmountFiltered called with an empty sales area, returning the first
  ''' row's Total or 0.
  ''' </summary>
  Friend Function GetTotalById(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long) As Double
    Dim total As Double = 0


    Dim query As String = "select Total FROM INF_VT_VistaFacturasAnuladas WHERE Empresa=" + companyId.ToString

    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      total = reader("Total")
    End If
    Return total
  End Function

  ''' <summary>
  ''' Returns 0 when the company has no row.
  ''' </summary>
  Friend Function GetLanguageId(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long) As Integer
    Dim languageId As Integer = 0

    Dim query As String = "SELECT Idioma" +
                          " FROM GRA_VT_Empresa WHERE Empresa=" + companyId.ToString
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      languageId = reader("Idioma")
    End If
    Return languageId
  End Function

  ''' <summary>
  ''' Returns False when the company has no row.
  ''' </summary>
  Friend Function ShowsImageRights(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long) As Boolean
    Dim showRights As Boolean = False

    Dim query As String = "SELECT MostrarDerechosImagen" +
                          " FROM GRA_VT_Empresa WHERE Empresa=" + companyId.ToString
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      showRights = reader("MostrarDerechosImagen")
    End If
    Return showRights
  End Function

  ''' <summary>
  ''' Each row is appended as "Codigo - " plus at most the first 50 characters of its description
  ''' (DBNull becomes ""), followed by ", ". For example, rows (A, "x") and (B, "y") build "A - x, B
  ''' - y, ".
  ''' </summary>
  Friend Function GetConcatenatedNames(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long, ByVal reasonId As Long,
                      ByVal behaviourCode As String) As String
    Dim result As String = ""

    Dim query As String = "SELECT DISTINCT R.Codigo, R.DescripcionEnCronogramas" +
                          " FROM GRA_VT_Empresa AS B INNER JOIN Razones AS R ON B.Empresa=R.Empresa WHERE B.Empresa=" + companyId.ToString +
                          " AND R.Razon=" + reasonId.ToString +
                          " AND R.IndiceComportamiento='" + Replace(behaviourCode, "'", "''") + "'" + " ORDER BY R.DescripcionEnCronogramas ASC"
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    While (reader.Read)
      result = result & reader("Codigo") & " - " &
               Left(IIf(IsDBNull(reader("DescripcionEnCronogramas")), "", reader("DescripcionEnCronogramas")), 50) & ", "
    End While
    ' Strips the trailing ", " left by the last row. With no rows, result stays "".
    If (result.Length >= 2) Then
      result = result.Substring(0, result.Length - 2)
    End If
    Return result
  End Function

  ''' <summary>
  ''' Fills two parallel lists from the same rows: the return value takes DescripcionEnCronogramas
  ''' and the ByRef descriptions takes Descripcion, both in Descripcion order. descriptions is reset
  ''' first, so a caller's earlier value never leaks into the output.
  ''' </summary>
  Friend Function GetJoinedNames(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long, ByVal reasonId As Long, ByVal behaviourCode As String, ByRef descriptions As String) As String
    descriptions = ""
    Dim result As String = ""

    Dim query As String = "SELECT DISTINCT R.DescripcionEnCronogramas, R.Descripcion" +
                          " FROM GRA_VT_Empresa AS B INNER JOIN Razones AS R ON B.Empresa=R.Empresa WHERE B.Empresa=" + companyId.ToString +
                          " AND R.Razon=" + reasonId.ToString +
                          " AND R.IndiceComportamiento='" + Replace(behaviourCode, "'", "''") + "'" + " ORDER BY R.Descripcion ASC"
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    While (reader.Read)
      result = result + ", " & reader("DescripcionEnCronogramas")
      descriptions = descriptions + ", " & reader("Descripcion")
    End While
    ' Mid from position 3 drops the leading ", " added before the first entry.
    If (result.Length > 1) Then
      ' For example, rows "a" and "b" give ", a, b", which becomes "a, b". Any row makes the
      ' string at least two characters long, so this branch runs whenever a row was read.
      result = Mid(result, 3)
      descriptions = Mid(descriptions, 3)
    Else
      ' With no rows, descriptions is already "" from the reset at the top.
      result = ""
    End If
    Return result
  End Function

  ''' <summary>
  ''' Returns True whenever the company row exists, even if IVA21 is DBNull, in which case amount is
  ''' set to 0. When no row exists, amount is left untouched, so it keeps whatever value the caller
  ''' passed in.
  ''' </summary>
  Friend Function TryGetAmount(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long, ByRef amount As Double) As Boolean
    Dim found As Boolean = False

    Dim query As String = "SELECT IVA21" +
                          " FROM GRA_VT_Empresa WHERE Empresa=" + companyId.ToString
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      found = True
      amount = IIf(IsDBNull(reader("IVA21")), 0, reader("IVA21"))
    End If
    Return found
  End Function

  ''' <summary>
  ''' The first parameter is the Barrio key and the second is the Empresa key, so callers must pass
  ''' them in that order. A missing row or a DBNull result gives 0.
  ''' </summary>
  Friend Function GetValueByTwoKeys(ByVal DataAccess As Utilidades.ConexionBD, ByVal neighbourhoodId As Long, ByVal companyId As Long) As Double
    Dim value As Double = 0

    Dim query As String = "select Resultado FROM VT_CarteraBarrios WHERE Empresa=" + companyId.ToString + " AND Barrio=" + neighbourhoodId.ToString
    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      value = IIf(IsDBNull(reader("Resultado")), 0, reader("Resultado"))
    End If
    Return value
  End Function

  ''' <summary>
  ''' Joins every matching Descripcion with ", ". A non-empty excludedCode, with its quotes doubled,
  ''' removes that Codigo from the list.
  ''' </summary>
  Friend Function GetListByFilter(ByVal DataAccess As Utilidades.ConexionBD, ByVal companyId As Long,
                                   ByVal excludedCode As String) As String
    Dim list As String = ""

    Dim query As String = "SELECT Descripcion" +
                          " FROM REA_Barrio WHERE Empresa=" + companyId.ToString

    If (Not excludedCode = "") Then
      query = query + " AND Codigo<>'" + Replace(excludedCode, "'", "''") + "'"
    End If


    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    While (reader.Read)
      list = list + ", " & reader("Descripcion")
    End While
    ' Mid from position 3 drops the leading ", ". With no rows, Mid on "" returns "", so no length
    ' check is needed.
    list = Mid(list, 3)
    Return list
  End Function

  ''' <summary>
  ''' A missing row or a DBNull Total gives 0.
  ''' </summary>
  Friend Function GetRateById(ByVal DataAccess As Utilidades.ConexionBD, ByVal relationId As Long) As Double
    Dim total As Double = 0

    Dim query As String = "select Total FROM VT_RelacionAMapas WHERE RelacionAMapas=" + relationId.ToString

    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      total = IIf(IsDBNull(reader("Total")), 0, reader("Total"))
    End If
    Return total
  End Function

  ''' <summary>
  ''' Unlike the other functions, this one is Public. The fixed default date set on the next line is
  ''' returned both when no row exists and when the column is DBNull.
  ''' </summary>
  Public Function GetDateById(ByVal DataAccess As Utilidades.ConexionBD, ByVal relationId As Long) As Date
    Dim listingDate As Date = New Date(2000, 1, 1)

    Dim query As String = "select FechaListadoLineaNegativo FROM VT_RelacionAMapas WHERE RelacionAMapas=" + relationId.ToString

    Dim reader As DataTableReader = DataAccess.ConsultaBD_DataTableReader(query)
    If (reader.Read) Then
      listingDate = IIf(IsDBNull(reader("FechaListadoLineaNegativo")), listingDate, reader("FechaListadoLineaNegativo"))
    End If
    Return listingDate
  End Function

  ''' <summary>
  ''' Maps a line code to a setting name and needs no database access. Several codes share one name,
  ''' for example TCO and IVA21 both give "Mostrar_N_Venta". Any unlisted code, including EFVO, CCI,
  ''' CCE, CRI and CRE, returns the literal string "False".
  ''' </summary>
  Friend Function TranslateCode(ByVal code As String) As String

    Dim setting As String = "False"

    Select Case code
      Case "IVA21"
        setting = "Mostrar_N_Venta"
      Case "IVA10"
        setting = "Mostrar_N_Venta"
      Case "AJG"
        setting = "Mostrar_N_Venta"
      Case "AJB"
        setting = "Mostrar_N_Venta"
      Case "AJM"
        setting = "Mostrar_N_Venta"
      Case "TCO"
        setting = "Mostrar_N_Venta"
      Case "TOND"
        setting = "Mostrar_N_Venta"

      Case "DR"
        setting = "Mostrar_N_DR"
      Case "AN"
        setting = "Mostrar_N_AN"
      Case "RE"
        setting = "Mostrar_N_Retro"

      Case "FG"
        setting = "Mostrar_N_Clientes"
      Case "DM"
        setting = "Mostrar_N_Clientes"

    End Select

    Return setting
  End Function

  ''' <summary>
  ''' month must be between 1 and 12, otherwise the Date constructor throws
  ''' ArgumentOutOfRangeException. The year and day only complete a valid date, and "MMMM" yields
  ''' the full month name in the current culture, so 3 gives "March" under an English culture.
  ''' </summary>
  Friend Function FormatMonthName(ByVal month As Integer) As String

    Dim monthDate As New Date(2000, month, 1)
    Return Format(monthDate, "MMMM")
  End Function

End Module
End Namespace
