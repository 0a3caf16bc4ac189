' Reads start-up settings and lookup values from the database into module state, and builds
' touch-panel buttons. Most routines follow one pattern: set a default from EmbeddedData, run a
' StringTable query, let the first row (if any) replace the default, close the reader and return.
' Some use the module's Database connection and others take a ConexionBD argument, so the caller
' picks which database is read. EnsureRemoteValue and IsTicketbaiActive also write a default back
' when the setting is missing or blank. LoadFirstRunFlag and RunStartupChecks read ModeText, so it
' must be set before they are called.
Imports Caja
Imports System.IO
Imports PanelTactil.ObjetoPanel
Imports Utilidades.ConexionBD
Imports Visor.utVisor
Imports System.IO.File
Imports Microsoft.VisualBasic.CompilerServices

Namespace Global.App
Partial Module AppGlobals

    Public Sub LoadFlags()
        ' Each flag starts from its EmbeddedData default and takes a second value only when its
        ' query returns a row. The row's columns are never read, so only whether a row exists
        ' matters.
        EnableSounds = EmbeddedData.ReadInt32(48360)

        Dim reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(92246))

        If reader.Read() Then
            EnableSounds = EmbeddedData.ReadInt32(48364)
        End If

        reader.Close()

        ' The backup flag follows the same pattern. The reader variable is reused only after the
        ' first reader has been closed.
        IsBackupEnabled = EmbeddedData.ReadInt32(48368)

        reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(92373))

        If reader.Read() Then
            IsBackupEnabled = EmbeddedData.ReadInt32(48372)
        End If

        reader.Close()

    End Sub

    Public Sub LoadFirstRunFlag()

        ' AutoUpdate gets its default before any check, so that value holds when no row is read or
        ' any of the nested tests fails.
        AutoUpdate = EmbeddedData.ReadInt32(48376)

        Dim reader As DataTableReader
        reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(92507))

        If reader.Read() Then
            ' AutoUpdate changes only if all three tests pass: the column is non-null, its text is
            ' longer than a stored length, and it matches a fixed text under the compare mode that
            ' EmbeddedData selects.
            If If(IsDBNull(reader(StringTable.GetString(50259))), 1, 0) = EmbeddedData.ReadInt32(48380) Then
                If reader(StringTable.GetString(50259)).ToString.Length > EmbeddedData.ReadInt32(48384) Then
                    If Operators.CompareString(reader(StringTable.GetString(50259)).ToString, StringTable.GetString(25911), EmbeddedData.ReadInt32(48388) <> 0) = EmbeddedData.ReadInt32(48392) Then
                        AutoUpdate = EmbeddedData.ReadInt32(48396)
                    End If
                End If
            End If
        End If

        reader.Close()

        ' This check runs after the database check and can override it, so the mode text decides
        ' the final value whenever it matches.
        If Operators.CompareString(LCase(ModeText), StringTable.GetString(25898), EmbeddedData.ReadInt32(48400) <> 0) = EmbeddedData.ReadInt32(48404) Then
            AutoUpdate = EmbeddedData.ReadInt32(48408)
        End If
    End Sub

    Public Sub RunStartupChecks()
        ' ModeText.ToLower throws if ModeText is Nothing, so ModeText must be set before this
        ' runs.
        If Operators.CompareString(ModeText.ToLower, StringTable.GetString(24598), EmbeddedData.ReadInt32(48412) <> 0) = EmbeddedData.ReadInt32(48416) Then
            If If(ValidateCompanyData(), 1, 0) = EmbeddedData.ReadInt32(48420) Then
                ' Both branches run the same statement, each under its own condition: validated
                ' company data in this mode, and blank TicketBAI certificate settings otherwise.
                ' The returned row count is not used.
                Dim affected = Database.GrabacionBD(StringTable.GetString(92651))

            End If

        Else
            If If(TicketBaiActive, 1, 0) = EmbeddedData.ReadInt32(48424) Then
                ' And evaluates both operands, so both certificate values must be non-Nothing
                ' strings before this runs.
                If FacturacionElectronicaPV.FuncionesComunes.NombrecertificadoTicketbai.Length = EmbeddedData.ReadInt32(48428) And FacturacionElectronicaPV.FuncionesComunes.claveCertificadoTicketbai.Length = EmbeddedData.ReadInt32(48432) Then
                    Dim affected = Database.GrabacionBD(StringTable.GetString(92651))
                End If
            End If
        End If
    End Sub

    Friend Function IsDeviceEnabled(ByVal objetoBD As Utilidades.ConexionBD) As Boolean
        ' The result keeps this default unless the device's row exists, its column is non-null,
        ' and that column equals a fixed text.
        Dim noUsaPasarela As Boolean = EmbeddedData.ReadInt32(48436)

        ' DeviceId is concatenated into the query text. The query runs on objetoBD, not on the
        ' module's Database.
        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(92692) + DeviceId + StringTable.GetString(5495))

        If reader.Read() Then
            If If(IsDBNull(reader(StringTable.GetString(92854))), 1, 0) = EmbeddedData.ReadInt32(48440) Then
                If Operators.ConditionalCompareObjectEqual(reader(StringTable.GetString(92854)), StringTable.GetString(25911), EmbeddedData.ReadInt32(48444) <> 0) Then
                    noUsaPasarela = EmbeddedData.ReadInt32(48448)
                End If
            End If
        End If

        reader.Close()

        Return noUsaPasarela

    End Function

    Public Function GetDefaultCounter() As Integer
        ' GetDefaultCounter, GetSecondaryCounter and GetTertiaryCounter have the same shape and
        ' differ only in their query. Each returns one default when no row is found and another
        ' when the column is DBNull.
        Dim counter As Integer = EmbeddedData.ReadInt32(48452)

        Dim reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(92865))

        If reader.Read() Then
            ' IIf evaluates both branches, so the column is read even when it is DBNull. CInt then
            ' converts whichever value was chosen.
            counter = CInt(IIf(IsDBNull(reader(StringTable.GetString(79887))), EmbeddedData.ReadInt32(48456), reader(StringTable.GetString(79887))))
        End If

        reader.Close()

        Return counter

    End Function

    Public Function GetSecondaryCounter() As Integer
        Dim counter As Integer = EmbeddedData.ReadInt32(48460)

        Dim reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(93019))

        If reader.Read() Then
            counter = CInt(IIf(IsDBNull(reader(StringTable.GetString(79887))), EmbeddedData.ReadInt32(48464), reader(StringTable.GetString(79887))))
        End If

        reader.Close()

        Return counter

    End Function

    Public Function GetTertiaryCounter() As Integer
        Dim counter As Integer = EmbeddedData.ReadInt32(48468)

        Dim reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(93173))

        If reader.Read() Then
            counter = CInt(IIf(IsDBNull(reader(StringTable.GetString(79887))), EmbeddedData.ReadInt32(48472), reader(StringTable.GetString(79887))))
        End If

        reader.Close()

        Return counter

    End Function

    Public Function TryConnectVisor() As Boolean
        ' The flag starts at one value, takes another when the viewer's row exists, and is set
        ' again in the Catch if creating the viewer throws.
        Dim connected As Boolean = EmbeddedData.ReadInt32(48476)

        ' BusinessName and BusinessCode are joined with no separator inside the query text.
        Dim reader = Database.ConsultaBD_DataTableReader(StringTable.GetString(93325) + BusinessName + BusinessCode + StringTable.GetString(5495))

        If reader.Read() Then
            connected = EmbeddedData.ReadInt32(48480)
            ' ViewerPort is stored before the viewer is built, so it keeps this port even when the
            ' constructor below throws.
            ViewerPort = reader(StringTable.GetString(90214))

            ' A null first-line column becomes an empty string.
            ViewerFirstLine = IIf(IsDBNull(reader(StringTable.GetString(92854))), "", reader(StringTable.GetString(92854)))

            Try
                Viewer = New Visor.utVisor(ViewerPort)
            Catch ex As Exception
                connected = EmbeddedData.ReadInt32(48484)
            End Try

        End If

        reader.Close()

        Return connected

    End Function

    Private Function EnsureRemoteValue(ByVal objetoBD As Utilidades.ConexionBD) As String

        ' The default is written for a blank value and inserted when no row exists, and in both
        ' cases it is also the returned value.
        Dim value As String = StringTable.GetString(8650)

        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(59129))

        If reader.Read() Then
            ' Null and empty are handled alike: both write the default back through
            ' Update_BD_Local, so the setting is filled in on first read.
            If IsDBNull(reader(StringTable.GetString(92854))) Then
                objetoBD.Update_BD_Local(StringTable.GetString(54064), StringTable.GetString(59285) + value + StringTable.GetString(6702), "", EmbeddedData.ReadInt32(48488), StringTable.GetString(59298), EmbeddedData.ReadInt32(48492), "", "", "", EmbeddedData.ReadInt32(48496))

            ElseIf Operators.ConditionalCompareObjectEqual(reader(StringTable.GetString(92854)), "", EmbeddedData.ReadInt32(48500) <> 0) Then
                objetoBD.Update_BD_Local(StringTable.GetString(54064), StringTable.GetString(59285) + value + StringTable.GetString(6702), "", EmbeddedData.ReadInt32(48504), StringTable.GetString(59298), EmbeddedData.ReadInt32(48508), "", "", "", EmbeddedData.ReadInt32(48512))

            Else
                ' Only a non-empty stored value replaces the default.
                value = reader(StringTable.GetString(92854))
            End If

        Else
            ' When there is no row at all, a new row holding the default is inserted.
            Dim affected = objetoBD.GrabacionBD(StringTable.GetString(59359) + value + StringTable.GetString(26232))
        End If

        reader.Close()

        Return value

    End Function

    Private Function IsTicketbaiActive(ByVal objetoBD As Utilidades.ConexionBD) As Boolean

        Dim result As Boolean = EmbeddedData.ReadInt32(48516)
        ' This uses the same read-or-create pattern as EnsureRemoteValue, for the TicketBAI
        ' status. status ends up as the stored text, or as the default that was just written.
        Dim status As String = StringTable.GetString(25916)
        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(60841))

        If reader.Read() Then
            If IsDBNull(reader(StringTable.GetString(92854))) Then
                objetoBD.Update_BD_Local(StringTable.GetString(54064), StringTable.GetString(59285) + status + StringTable.GetString(6702), "", EmbeddedData.ReadInt32(48520), StringTable.GetString(60993), EmbeddedData.ReadInt32(48524), "", "", "", EmbeddedData.ReadInt32(48528))

            ElseIf Operators.ConditionalCompareObjectEqual(reader(StringTable.GetString(92854)), "", EmbeddedData.ReadInt32(48532) <> 0) Then
                objetoBD.Update_BD_Local(StringTable.GetString(54064), StringTable.GetString(59285) + status + StringTable.GetString(6702), "", EmbeddedData.ReadInt32(48536), StringTable.GetString(60993), EmbeddedData.ReadInt32(48540), "", "", "", EmbeddedData.ReadInt32(48544))

            Else
                status = reader(StringTable.GetString(92854))
            End If

        Else
            objetoBD.GrabacionBD(StringTable.GetString(61050) + status + StringTable.GetString(26232))
        End If

        reader.Close()

        ' The Boolean result depends only on how the final status compares with a fixed text.
        If Operators.CompareString(status, StringTable.GetString(25911), EmbeddedData.ReadInt32(48548) <> 0) = EmbeddedData.ReadInt32(48552) Then
            result = EmbeddedData.ReadInt32(48556)
        Else
            result = EmbeddedData.ReadInt32(48560)
        End If

        Return result

    End Function

    Public Function GetFormattedDocumentNumber(ByVal objetoBD As Utilidades.ConexionBD, ByVal code As Long) As String
        Dim number As String = StringTable.GetString(64014)

        ' code is a Long, so only its digits and sign are appended to the query.
        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(93430) & code)

        If reader.Read() Then
            number = reader(StringTable.GetString(5498)) & StringTable.GetString(5511) & reader(StringTable.GetString(5514))
        End If

        reader.Close()

        Return number

    End Function

    Public Function GetNextDocumentNumber(ByVal objetoBD As Utilidades.ConexionBD, ByVal code As String, ByRef nextNumber As Long) As String
        Dim number As String = StringTable.GetString(64014)
        ' nextNumber is reset before the query, so the caller gets the default whenever no row
        ' matches.
        nextNumber = EmbeddedData.ReadInt32(48564)

        ' The Boolean read from EmbeddedData is concatenated in its text form after code.
        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(93537) & code & StringTable.GetString(93675) & (EmbeddedData.ReadInt32(48568) <> 0) & "")

        If reader.Read() Then
            number = reader(StringTable.GetString(5498)) & StringTable.GetString(5511) & reader(StringTable.GetString(5514))
            ' The implicit conversion to Long throws if this column is DBNull.
            nextNumber = reader(StringTable.GetString(4680))
        End If

        reader.Close()

        Return number

    End Function

    Public Function GetFieldByKey(ByVal objetoBD As Utilidades.ConexionBD, ByVal key As String) As String
        ' An empty string is returned when no row matches the key.
        Dim value As String = ""

        ' key is appended without quoting, so the caller must pass it already in the form the
        ' query text expects.
        Dim reader = objetoBD.ConsultaBD_DataTableReader(StringTable.GetString(93702) & key)

        If reader.Read() Then
            value = reader(StringTable.GetString(5498))
        End If

        reader.Close()

        Return value

    End Function

    Public Function CreateTouchButton(ByVal value As Object, ByVal buttonText As String, ByVal imageName As String, ByVal borderColor As Drawing.Color, ByVal labelTextColor As Drawing.Color, ByVal buttonColor As Drawing.Color, ByVal labelColor As Drawing.Color, Optional ByVal labelText As String = "", Optional showLabel As Boolean = False) As PanelTactil.ObjetoPanel

        ' Each call builds a new panel. Empty border, button and label-text colors fall back to
        ' black, transparent and black.
        Dim panel As PanelTactil.ObjetoPanel = New PanelTactil.ObjetoPanel

        panel.VisibleLabel = showLabel

        ' An image is loaded only when a name is given and the file exists under the application
        ' folder. Otherwise the panel keeps its own image settings.
        If imageName.Length > EmbeddedData.ReadInt32(48572) Then

            If IO.File.Exists(Application.StartupPath + StringTable.GetString(16525) + imageName) Then
                Dim rutaJpg = Application.StartupPath + StringTable.GetString(16525) + imageName
                ' Image.FromFile keeps the file open for as long as the image is in use.
                panel.ImagenPictureBox = Image.FromFile(rutaJpg)
                panel.MostrarImagen = EmbeddedData.ReadInt32(48576)

            End If

        End If

        If buttonColor.IsEmpty Then
            panel.ColorBoton = Color.Transparent
        Else
            panel.ColorBoton = buttonColor
        End If

        panel.AlineacionTextoLabel = EmbeddedData.ReadInt32(48580)

        If labelTextColor.IsEmpty Then
            panel.ColorLetraLabel = Drawing.Color.Black
        Else
            panel.ColorLetraLabel = labelTextColor
        End If

        ' ColorLetraBoton is copied here, before ColorLetraLabel is replaced with labelColor
        ' further down. The button text therefore keeps labelTextColor (or black) while the label
        ' uses labelColor.
        panel.ColorLetraBoton = panel.ColorLetraLabel
        panel.ModoTamañoImagenPictureBox = EmbeddedData.ReadInt32(48584)
        If borderColor.IsEmpty Then
            panel.ColorMarcoBoton = Color.Black
        Else
            panel.ColorMarcoBoton = borderColor
        End If


        panel.TextoLabel = labelText

        ' The font name, size and style all come from stored values.
        panel.FuenteTextoBoton = New Font(StringTable.GetString(16540), EmbeddedData.ReadSingle(48588), CType(EmbeddedData.ReadInt32(48592), FontStyle))

        panel.ColorLetraLabel = labelColor

        panel.TextoBoton = buttonText
        panel.Anchor = EmbeddedData.ReadInt32(48596)
        ' Valor holds the caller's value unchanged.
        panel.Valor = value

        Return panel


    End Function

End Module
End Namespace
