Partial Public Class CompruebaAz

    ''' <summary>
    ''' Discount returned by ActualizarDemo in ComprobarNumeroDeVersionesAzure and also persisted
    ''' through GuardarDescuentoAz; it stays 0 unless that path reaches the service. It is public so
    ''' that callers can read it once construction has finished.
    ''' </summary>
    Public DescuentoAz As Double = 0
    ''' <summary>
    ''' Backing flag for VersionNueva. It starts False and is set True only in
    ''' ComprobarNumeroDeVersionesAzure, after the ActualizarDemo call returns and its licence
    ''' values have been applied; if that call or any step before the assignment throws, the flag
    ''' stays False.
    ''' </summary>
    Dim BajadaOpcional As Boolean = False

    ''' <summary>El servicio contestó con una versión nueva que se puede bajar.</summary>
    Public ReadOnly Property VersionNueva As Boolean
        Get
            Return BajadaOpcional
        End Get
    End Property
    ''' <summary>
    ''' Shared by every method. _Util supplies the licence dates and types and receives the fCadAz,
    ''' EstadoAz and TipoLicAz answers, while bd runs all the reads and writes.
    ''' </summary>
    Dim _Util As Utilidades.Utilidades1
    Dim bd As Utilidades.ConexionBD

    ''' <summary>
    ''' These values are copied once from _Util in the constructor. The concatenation disco_num
    ''' &amp; procAzure scopes nearly every query and statement, and proId takes procAzure's place
    ''' in the counter query and the status query.
    ''' </summary>
    Dim copia_usu As Integer = 0

    Dim clave_Sol As String = ""
    Dim disco_num As String = ""
    Dim procAzure As String = ""
    Dim proId As String = ""

    ''' <summary>
    ''' Passed unchanged to ActualizarDemo; no other method reads it.
    ''' </summary>
    Dim sitioDescarga As String


    Public Sub New(bd As Utilidades.ConexionBD, ut As Utilidades.Utilidades1, sitioDescarga As String)
        Me.bd = bd
        Me._Util = ut

        ' The fields must be filled before the two calls below, because both build their queries
        ' from disco_num and procAzure.
        disco_num = ut.disco_num
        proId = ut.proc
        procAzure = ut.procAzure
        copia_usu = ut.cod_tipo_programa
        clave_Sol = ut.tipo_programa
        Me.sitioDescarga = sitioDescarga

        ' Both checks finish inside New, so VersionNueva and DescuentoAz hold their final values
        ' by the time construction returns. An exception that escapes either call makes New itself
        ' throw.
        ConsultarNuevasVersiones()
        DescargarParametrosDesdeAzure()
    End Sub


    ''' <summary>
    ''' Fetches a text from the service, keyed by a value read from the local database, and appends
    ''' it as a line to a file under Application.StartupPath. Unlike the other service methods,
    ''' factory and canal are declared outside the Try so that the Catch can Abort whichever of them
    ''' was created.
    ''' </summary>
    Private Sub DescargarParametrosDesdeAzure()

        Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = Nothing
        Dim canal As ActualizacionesAzure.IService1 = Nothing

        Try

            Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
            Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
            factory = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)
            canal = factory.CreateChannel

            ' EstaActivo gates all the work. When it returns False, the channel and the factory
            ' are still closed below.
            If canal.EstaActivo Then
                Dim mensaje As String = ""
                Dim parametro As String = ""
                Dim sqlConsultaParametros As String = msj("{37a7b482-dc3c-4bb3-bea2-d732a2b3a27b}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")

                ' Only the first row is read. parametro stays empty when there is no row or when
                ' the column is DBNull, and that empty value is still sent to ObtenerMensaje.
                Dim drc As DataTableReader = bd.ConsultaBD_DataTableReader(sqlConsultaParametros)
                If drc.Read Then
                    If Not IsDBNull(drc(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))) Then parametro = drc(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))
                End If
                drc.Close()

                mensaje = canal.ObtenerMensaje(parametro)

                ' A reply longer than 4 characters is appended as one line; OpenTextFileWriter
                ' with append True creates the file when it is missing. A reply such as "abcd"
                ' (exactly 4 characters) instead triggers a second request with a fixed key. A
                ' Nothing reply makes .Length throw, which sends control to the Catch.
                If mensaje.Length > 4 Then
                    Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & msj("{61bdf109-8b75-4cab-8926-bf436edacb1b}"), True)
                    sw.WriteLine(mensaje)
                    sw.Close()
                Else
                    mensaje = canal.ObtenerMensaje(msj("{bb59cac9-609a-464d-b044-92a463f8e9b3}"))

                    ' The fallback reply must be longer than 12 characters to be written; a
                    ' shorter reply is dropped without any record.
                    If mensaje.Length > 12 Then
                        Dim sw As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & msj("{61bdf109-8b75-4cab-8926-bf436edacb1b}"), True)
                        sw.WriteLine(mensaje)
                        sw.Close()
                    End If

                End If

            End If
            ' Channels created by ChannelFactory also implement IClientChannel, and this cast is
            ' how Close is reached.
            Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
            canal2.Close()
            factory.Close()

        Catch ex As Exception
            ' A faulted channel cannot be closed normally. Abort releases the channel and the
            ' factory without throwing again.
            If canal IsNot Nothing Then DirectCast(canal, ServiceModel.IClientChannel).Abort()
            If factory IsNot Nothing Then factory.Abort()
        End Try
    End Sub


    ''' <summary>
    ''' Does nothing unless TieneConexionAInternet returns True. Otherwise it reads the terminal
    ''' counter, may register an installation key when tipoLic matches a configured value, reports
    ''' the promotion state, loads the day count and version data, and then hands everything to one
    ''' of three service exchanges.
    ''' </summary>
    Private Sub ConsultarNuevasVersiones()

        'comprobar conexion a internet
        If TieneConexionAInternet() Then

            Dim fechaActualizacion As String = ""
            Dim url As String = ""
            Dim version As String = ""
            Dim fechaActual As DateTime = DateTime.Now
            Dim dias As Long = 0
            Dim Id As String = ""
            Dim compilacion As String = ""
            Dim rutaArchivo As String = ""
            Dim numero As Long = 0
            Dim estado As String = ""
            Dim tipoLic As Integer = _Util.ObtenerTipoLic
            Dim proceso As String = ""
            Dim dr As DataTableReader
            Dim hacerBusquedaActualizaciones As Boolean = True

            ' numero is passed to every exchange below as the terminal check counter; it is 0 when
            ' no row or a DBNull value is found.
            numero = ComprobarNumeroDeComprobacionesATerminales()

            If numero > 0 Then
                proceso = msj("{dc1bf2b5-03ba-4f9f-abe4-ae7d97bb08dc}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
                dr = bd.ConsultaBD_DataTableReader(proceso)
                If dr.Read Then
                    If dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}")) = Date.Now.ToShortDateString Then
                        hacerBusquedaActualizaciones = True
                    End If
                End If
                dr.Close()
            End If

            hacerBusquedaActualizaciones = True

            If hacerBusquedaActualizaciones Or tipoLic = 4 Or tipoLic = 6 Then

                ' This compares an Integer with the text from msj, so VB converts the text to a
                ' number before comparing.
                If tipoLic = msj("{4ea0fd7f-723c-490a-90ee-be5e1c43fe7f}") Then

                    'Generar clave de este programa
                    Dim clave As String = ObtenerClaveDeInstalacion()

                    Dim numReg0 As Integer = bd.GrabacionBD(msj("{f3d7ad01-a9ef-4297-870a-fef4c94cd50a}"))
                    Dim numReg1 As Integer = bd.GrabacionBD(msj("{a6c31f70-2b8e-4d15-9c4a-70e1d3b5f218}") & clave & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                End If

                ' Runs before the version exchange so that the service receives the current
                ' promotion state first. Its failures are swallowed inside it and do not stop the
                ' steps below.
                GuardarNumeroDeComprobacionesRealizadasEnAzure()

                dias = DiasDesdeUltimaComprobacion()

                ' ObtenerNuevaVersion fills these locals through ByRef; they are then passed by
                ' value into whichever exchange follows.
                ObtenerNuevaVersion(Id, version, compilacion, fechaActualizacion, url, rutaArchivo, estado)

                proceso = msj("{d342454d-6140-4d65-9893-9e4f1bba21d7}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
                dr = bd.ConsultaBD_DataTableReader(proceso)
                ' A row here selects BuscarNumeroDeVersiones with the stored site text. Without a
                ' row, tipoLic 1 with numeroActual above 4 (for example 5) takes
                ' ComprobarNumeroDeVersiones, and every other case takes
                ' ComprobarNumeroDeVersionesAzure, including tipoLic 1 with a count of exactly 4.
                If dr.Read Then

                    Dim sitio As String = dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))

                    BuscarNumeroDeVersiones(_Util, sitio, copia_usu, numero, rutaArchivo, fechaActualizacion, url, version, dias, Id, compilacion, estado)

                Else

                    If tipoLic = 1 AndAlso _Util.numeroActual(msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}")) > 4 Then
                        ComprobarNumeroDeVersiones(_Util, copia_usu, numero, rutaArchivo, fechaActualizacion, url, version, dias, Id, compilacion, estado)
                    Else
                        ComprobarNumeroDeVersionesAzure(_Util, tipoLic, numero, rutaArchivo, fechaActualizacion, url, version, _Util.ObtenerFechaCaducidad, dias, Id, compilacion, copia_usu, estado)
                    End If
                End If
                ' dr is closed only after the chosen exchange has returned, so the reader stays
                ' open for the whole service call.
                dr.Close()
            Else
                BajadaOpcional = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reports the promotion state to GuardarEstadoPromocion using three values read from the
    ''' database: mensaje (text from one row), cp1 (a number, after two substrings are removed) and
    ''' cp2 (one of two keys, chosen by a 0/1 column). Each value keeps its default when its row or
    ''' column is missing.
    ''' </summary>
    Private Sub GuardarNumeroDeComprobacionesRealizadasEnAzure()

        Dim mensaje As String = ""

        Dim proceso As String = msj("{37a7b482-dc3c-4bb3-bea2-d732a2b3a27b}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            ' IsDBNull returns a Boolean. Compared with 0 it is converted to a number, so the test
            ' is True exactly when the value is not DBNull, because False equals 0.
            If IsDBNull(dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))) = 0 Then
                mensaje = dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))
            End If
        End If
        dr.Close()
        Dim cp1 As String = msj("{CD4DE508-057F-41C4-ABDC-B4A58F884918}")
        Dim cp2 As String = msj("{A4E5438F-0DB3-4764-AECD-2431D322D78C}")

        proceso = msj("{8749dc49-21c7-423f-bd28-85b6dcd9beb0}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        dr = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            If IsDBNull(dr(msj("{c2d8e4a1-6f37-4b09-8e52-19a0b7c4d6e3}"))) = 0 Then
                cp1 = dr(msj("{c2d8e4a1-6f37-4b09-8e52-19a0b7c4d6e3}"))
                ' After both Replace calls, cp1 must be left as numeric text because CLng(cp1)
                ' converts it below; if it is not numeric, CLng throws inside the Try and the
                ' report is skipped.
                cp1 = cp1.Replace(msj("{0b80870a-903d-4565-bcd5-8bf35b4e8620}"), "")
                cp1 = cp1.Replace(msj("{ff60c5fa-50ec-438d-9309-478c56a035f5}"), "")

                If IsDBNull(dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}"))) = 0 Then
                    ' Any value other than 0 or 1 leaves cp2 at its default key, which is the same
                    ' key chosen for 0.
                    If dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}")) = 0 Then
                        cp2 = msj("{A4E5438F-0DB3-4764-AECD-2431D322D78C}")
                    ElseIf dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}")) = 1 Then
                        cp2 = msj("{39812D9D-06D9-4C16-91D9-254C25025F6B}") 'guardar estado promocion con descuento
                    End If
                End If
            End If
        End If
        dr.Close()

        ' All the service work sits in one Try with an empty Catch, so an unreachable endpoint or
        ' a non-numeric cp1 simply means that no report is sent.
        Try

            Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
            Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
            Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)
            Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

            If canal.EstaActivo Then
                Dim res_guardarestado As Boolean = canal.GuardarEstadoPromocion(cp2, mensaje, CLng(cp1))
            End If
            Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
            canal2.Close()

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Reads one counter column from the first row matched by disco_num &amp; proId, and returns 0
    ''' when there is no row or the value is DBNull. This query uses proId where most queries in the
    ''' class use procAzure.
    ''' </summary>
    Friend Function ComprobarNumeroDeComprobacionesATerminales() As Long

        Dim numero As Long = 0
        Dim proceso2 As String = msj("{4b17c9e2-80d3-4f6a-a5e1-3c92d0f7b846}") & disco_num & proId & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso2)
        If dr.Read Then
            If IsDBNull(dr(msj("{141edfa5-c75b-4217-b217-bede05b0f76d}"))) = 0 Then
                numero = dr(msj("{141edfa5-c75b-4217-b217-bede05b0f76d}"))
            End If
        End If
        dr.Close()

        Return numero

    End Function

    ''' <summary>
    ''' Returns the count column of a query that has no disco_num or procAzure part (pp is empty).
    ''' The result is 0 when there is no row or the value is DBNull.
    ''' </summary>
    Friend Function DiasDesdeUltimaComprobacion() As Long

        Dim dias As Long = 0
        Dim proceso2 As String = msj("{06394915-161b-4b8d-a49f-3e838c0cd9ba}")
        Dim pp As String = ""
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso2 & pp)
        If dr.Read Then
            If IsDBNull(dr(msj("{e73a05c8-1d94-4b62-9f08-5a6c2e1b7d39}"))) = 0 Then
                dias = dr(msj("{e73a05c8-1d94-4b62-9f08-5a6c2e1b7d39}"))
            End If
        End If
        dr.Close()

        Return dias

    End Function


    ''' <summary>
    ''' Fills the ByRef outputs from three separate queries: the version data from the first row of
    ''' one, the download url from column 0 of another, and estado from a row keyed by disco_num
    ''' &amp; proId. Every output is reset before its query, so a missing row yields empty strings
    ''' rather than the caller's earlier values.
    ''' </summary>
    Friend Sub ObtenerNuevaVersion(ByRef Id As String, ByRef version As String, ByRef compilacion As String, ByRef fechaActualizacion As String, ByRef url As String, ByRef rutaArchivo As String, ByRef estado As String)

        Id = ""
        version = ""
        compilacion = ""
        fechaActualizacion = ""
        url = ""
        rutaArchivo = ""

        Dim proceso As String = msj("{a0ef327a-8d7a-4807-be34-c520eff6cedd}")
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            ' IIf evaluates both arms, so dr(...) is read even when the value is DBNull; only
            ' afterwards does the DBNull test pick "".
            Id = IIf(IsDBNull(dr(msj("{8e2f6a14-3c7b-4d90-b1a5-e04d92c6f873}"))), "", dr(msj("{8e2f6a14-3c7b-4d90-b1a5-e04d92c6f873}")))
            version = IIf(IsDBNull(dr(msj("{cd0aa756-0866-449c-97c0-b243ff28cc13}"))), "", dr(msj("{cd0aa756-0866-449c-97c0-b243ff28cc13}")))
            compilacion = IIf(IsDBNull(dr(msj("{3dd65319-1030-4ad7-9f7c-b605f9c1ec70}"))), "", dr(msj("{3dd65319-1030-4ad7-9f7c-b605f9c1ec70}")))
            fechaActualizacion = IIf(IsDBNull(dr(msj("{cdcc2bdb-b55f-4af6-889b-3c6ecca6225d}"))), "", dr(msj("{cdcc2bdb-b55f-4af6-889b-3c6ecca6225d}")))
            rutaArchivo = IIf(IsDBNull(dr(msj("{cc2be5f7-8d0f-4281-b35e-2fecec5d597f}"))), "", dr(msj("{cc2be5f7-8d0f-4281-b35e-2fecec5d597f}")))
        End If
        dr.Close()

        'obtener url de nueva version
        proceso = msj("{5622ac31-74f8-47ad-b1db-ab16e026bc7f}")
        dr = bd.ConsultaBD_DataTableReader(proceso)
        ' The value is read by ordinal 0 rather than by name, so the url must be the first column
        ' of that query.
        If dr.Read Then url = IIf(IsDBNull(dr(0)), "", dr(0))
        dr.Close()

        estado = ""

        proceso = msj("{d356f999-ef4d-4de1-9d9d-7f1f948bf752}") & disco_num & proId & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        dr = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            ' Status text that already contains the separator is kept as it is; any other text
            ' goes through FormatearEstado. This keeps a value that is already grouped from being
            ' split a second time.
            estado = dr(msj("{07ae758b-a272-452f-a2c9-c20bdfa72e6c}"))
            If estado.Contains(msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}")) = False Then
                estado = FormatearEstado(estado)
            End If
        End If
        dr.Close()

    End Sub

    ''' <summary>
    ''' Splits raw status text into three groups joined by a separator, choosing the layout by
    ''' length. With 12 characters, "ABCDEFGHIJKL" becomes ABCD, EFGH, IJKL. With 16 characters,
    ''' "ABCDEFGHIJKLMNOP" becomes ABCD, EFGH, IJKLMNOP.
    ''' </summary>
    Private Function FormatearEstado(estado As String) As String

        Dim resultado As String = ""

        If estado.Length = 12 Then
            resultado = estado.Substring(0, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(4, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(estado.Length - 4, 4)
        ElseIf estado.Length = 16 Then
            resultado = estado.Substring(0, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(4, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(estado.Length - 8, 8)

            ' When the program type matches the key or cod_tipo_programa is below 3, the 4/4/8
            ' split is replaced by a 6/4/6 split: ABCDEF, GHIJ, KLMNOP. Or evaluates both sides.
            If _Util.tipo_programa = msj("{9a5c1e37-6b20-4f8d-83c4-d71e0a5b2f96}") Or _Util.cod_tipo_programa < 3 Then
                resultado = estado.Substring(0, 6) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(6, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(estado.Length - 6, 6)
            End If
        Else
            ' Longer text keeps only its first 8 and last 4 characters: 20 characters
            ' ABCDEFGHIJKLMNOPQRST give ABCD, EFGH, QRST, and IJKLMNOP is dropped. Lengths below
            ' 12, and lengths 13 to 15, return an empty string.
            If estado.Length > 16 Then
                resultado = estado.Substring(0, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(4, 4) & msj("{0dcfbfbc-2f6a-4db6-b035-3a21cf71289e}") & estado.Substring(estado.Length - 4, 4)
            End If
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Used when a stored site row exists. It first asks the service for a full licence for the
    ''' stored protocol. Only a licence longer than 25 characters leads to registration and enables
    ''' the ComprobarLicencia exchange; without one, the method ends after that lookup.
    ''' </summary>
    Friend Sub BuscarNumeroDeVersiones(ByRef _Util As Utilidades.Utilidades1, sitio As String, tipoPrograma As Integer, numero As Long, rutaArchivo As String, fechaActualizacion As String, url As String, version As String, dias As Long, Id As String, compilacion As String, estado As String)

        Dim ActualizarTodosTerminales As Boolean = False
        ' The lookup falls back from the query built with False to the one built with True only
        ' when the first result is blank or whitespace.
        Dim protocolo As String = ObtenerProtocoloComprobacion(False)

        If Trim(protocolo).Length = 0 Then
            protocolo = ObtenerProtocoloComprobacion(True)
        End If

        ' ObtenerLicenciaComprobada returns "" on any failure, so an unreachable service leaves
        ' the length test below False.
        Dim licencia As String = ObtenerLicenciaComprobada(protocolo, tipoPrograma)

        ' RegistrarLicenciaEnBD may decline to register when CompruebaLicenciaDemoEnviada rejects
        ' the licence, but ActualizarTodosTerminales is set either way, so the exchange below
        ' still runs.
        If licencia.Length > 25 Then
            RegistrarLicenciaEnBD(licencia, tipoPrograma)
            ActualizarTodosTerminales = True
        End If

        If ActualizarTodosTerminales Then

            Dim mensajeRegistro As String = ""

            Try

                Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
                Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
                Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)
                Dim reg As DateTime = _Util.ObtenerFechaCaducidad
                Dim licAct As Integer = _Util.ObtenerTipoLic

                Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

                If canal.EstaActivo Then

                    Dim estadoRegistro As Long = 0
                    Dim codigoRegistro As Integer = 0
                    ' clavePromocion starts as a sentinel key, and GuardarPromocion runs below
                    ' only if the service replaced it. The other promotion locals start at fixed
                    ' defaults and are read back after the call.
                    Dim clavePromocion As String = msj("{CD4DE508-057F-41C4-ABDC-B4A58F884918}")
                    Dim fechaInicioPromocion As DateTime = New Date(2000, 1, 1)
                    Dim fechaFinPromocion As DateTime = New Date(2000, 1, 1)
                    Dim textoPromocion As String = ""
                    Dim descPromo As Double = 0
                    Dim estadoPromocion As Long = 0
                    Dim estadoPromocionConsulta As String = DiasPromocionSolucionInternet()
                    Dim estadoComprobaciones As Long = 0

                    ' The locals from mensajeRegistro onward are passed into the call and read
                    ' back afterwards as the service's answers. mensajeRegistro carries the
                    ' expiry, estadoRegistro and codigoRegistro drive the dialogs and writes, and
                    ' the promotion values feed GuardarPromocion.
                    Dim respuestaAzure As Boolean = canal.ComprobarLicencia(sitio, disco_num, procAzure,
                                                        CStr(tipoPrograma), numero, rutaArchivo, fechaActualizacion, url, version, estado,
                                                        dias, Id, compilacion, _Util.obtenerF_Instalacion, _Util.ObtenerFechaCaducidad, _Util.ObtenerTipoLic,
                                                        mensajeRegistro, estadoRegistro, codigoRegistro, clavePromocion, fechaInicioPromocion,
                                                        fechaFinPromocion, textoPromocion, descPromo, estadoPromocion, estadoPromocionConsulta, estadoComprobaciones)

                    If respuestaAzure Then

                        Dim numReg2 As Integer = bd.GrabacionBD(msj("{f1b94d26-0a7e-4c35-9d18-6e3f27a8c5b0}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))

                        Dim numReg3 As Integer = bd.GrabacionBD(msj("{d31dd3b3-9e1e-4289-bacb-e724266f636f}") & mensajeRegistro & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                        ' mensajeRegistro is split on '#': field 1 holds DateTime ticks in
                        ' hexadecimal and field 2 an integer state. A field 1 of "A", for example,
                        ' gives 10 ticks. Fewer than three fields, or non-hex text, throws into
                        ' the empty Catch after the two writes above have already run.
                        Dim parteFecha As String = mensajeRegistro.Split("#"c)(1)
                        Dim fechaCadAz As Date = New Date(Convert.ToInt64(parteFecha, 16))
                        Dim instAct As Integer = CInt(mensajeRegistro.Split("#"c)(2))

                        _Util.fCadAz = fechaCadAz
                        _Util.EstadoAz = instAct

                        ' State 1 repairs both terminal entries and reapplies RegOkWin. Any other
                        ' state acts only when the service expiry differs from the local expiry
                        ' held in reg.
                        If instAct = 1 Then

                            _Util.RepararDatosTerminal(msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}"))
                            _Util.RepararDatosTerminal(msj("{b1950c38-965b-41cf-a26c-b5a3e55fd756}"))
                            _Util.RegOkWin()

                        Else

                            If fechaCadAz <> reg Then

                                ' An expiry less than one month ahead is written locally. A
                                ' differing expiry a month or more away is not applied; it sets
                                ' codigoRegistro to 1 instead, which shows frmMensajeRegistro
                                ' below.
                                If fechaCadAz < Date.Now.AddMonths(1) Then

                                    _Util.ModificarCad(msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}"), fechaCadAz)
                                    _Util.ModificarCad(msj("{b1950c38-965b-41cf-a26c-b5a3e55fd756}"), fechaCadAz)

                                    _Util.RegOkWin()

                                    Dim numReg5 As Integer = bd.GrabacionBD(msj("{d777904b-983c-4d71-aae6-3972a5e281c7}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))

                                Else
                                    codigoRegistro = 1
                                End If

                            End If

                        End If

                        respuestaAzure = False

                        ' These writes run whether or not the expiry changed. They record today's
                        ' short date, whose text follows the current culture, and estadoRegistro
                        ' for this disco_num & procAzure.
                        Dim numReg4 As Integer = bd.GrabacionBD(msj("{ff4ba09c-c1cd-4a0f-930b-a448e3e0028a}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                        Dim numReg6 As Integer = bd.GrabacionBD(msj("{6f2d8b41-e9a7-4c03-b5f6-2a18c7d09e53}") & Date.Now.ToShortDateString & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
                        Dim numReg7 As Integer = bd.GrabacionBD(msj("{b84e3f12-7c59-4a2d-96e0-d3a1f57b8c24}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                        Dim numReg8 As Integer = bd.GrabacionBD(msj("{2a90c6e7-51d8-4f3b-8e14-c7b25d09a6f1}") & CStr(estadoRegistro) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                        If codigoRegistro > 0 Then
                            If codigoRegistro = 1 Then

                                Dim msgDemo As New frmMensajeRegistro(msj("{9d4b563a-4863-40c8-9560-6c583a8b4d2c}") & CStr(estadoRegistro))
                                Dim myDialogResult As DialogResult = msgDemo.ShowDialog()

                            ElseIf codigoRegistro = 2 Then
                                ' For code 2 the renewal dialog appears only if the service expiry
                                ' is later than the local one; an equal or earlier date shows
                                ' nothing.
                                If reg < fechaCadAz Then
                                    Dim msgDemos As New frmMensajeRenovacion(fechaCadAz.ToShortDateString)
                                    Dim myDialogResults As DialogResult = msgDemos.ShowDialog()
                                End If
                            End If
                        End If

                        If clavePromocion <> msj("{CD4DE508-057F-41C4-ABDC-B4A58F884918}") Then
                            GuardarPromocion(clavePromocion, textoPromocion, fechaInicioPromocion, fechaFinPromocion, descPromo, estadoPromocion)
                        End If

                        ' A positive check count from the service is stored through
                        ' GuardarNumeroComprobaciones; zero or a negative count leaves the stored
                        ' value as it is.
                        If estadoComprobaciones > 0 Then
                            GuardarNumeroComprobaciones(estadoComprobaciones)
                        End If
                    End If

                End If
                Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
                canal2.Close()

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Runs two statements scoped by disco_num &amp; procAzure, in order; the second embeds numero
    ''' as text via CStr.
    ''' </summary>
    Private Sub GuardarNumeroComprobaciones(numero As Long)
        bd.GrabacionBD(msj("{e5c7a289-3f16-4b0d-a9d2-8b40e61c75f3}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
        Dim numReg As Integer = bd.GrabacionBD(msj("{71d3f0b6-c2a8-4e59-8b37-04e9a6d1c2f8}") & CStr(numero) & msj("{c09e4b72-6a1f-4d83-b5c8-e27d39f0a614}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
    End Sub

    ''' <summary>
    ''' Exchange built on ActualizarDemo. It runs when tipoLic is 2, 3, 5 or 6; when tipoLic is 4,
    ''' clave_Sol in upper case contains either key and numeroActual exceeds 3; or when
    ''' ObtenerLicenciaComprobada returns a licence longer than 25 characters. In every other case,
    ''' tipoLic 1 included, only the licence lookup reaches the service.
    ''' </summary>
    Friend Sub ComprobarNumeroDeVersionesAzure(ByRef _Util As Utilidades.Utilidades1, tipoLic As Integer, numero As Long, rutaArchivo As String, fechaActualizacion As String, url As String, version As String, fechaCaducidad As DateTime, dias As Long, Id As String, compilacion As String, tipoPrograma As Integer, estado As String)

        Dim ActualizarTodosTerminales As Boolean = False

        If tipoLic = 2 Or tipoLic = 3 Or tipoLic = 5 Or tipoLic = 6 Then
            ActualizarTodosTerminales = True
        ElseIf tipoLic = 4 Then
            ' Only clave_Sol is uppercased, so whether Contains matches depends on the case of the
            ' keys themselves.
            If UCase(clave_Sol).Contains(msj("{5f8a2d19-b4c6-4e70-9a31-d6e08c7b52f4}")) Or UCase(clave_Sol).Contains(msj("{0e6b93c4-7d25-4a18-bf06-3c9a81e4d5b7}")) Then
                If _Util.numeroActual(msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}")) > 3 Then
                    ActualizarTodosTerminales = True
                End If
            End If
        End If

        Dim protocolo As String = ObtenerProtocoloComprobacion(False)

        If Trim(protocolo).Length = 0 Then
            protocolo = ObtenerProtocoloComprobacion(True)
        End If

        Dim licencia As String = ObtenerLicenciaComprobada(protocolo, tipoPrograma)

        If licencia.Length > 25 Then
            RegistrarLicenciaEnBD(licencia, tipoPrograma)
            ActualizarTodosTerminales = True
        End If

        If ActualizarTodosTerminales Then

            Try

                Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
                Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
                Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)

                Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

                If canal.EstaActivo Then
                    ' protocoloActual is read again and passed to ActualizarDemo, and whatever it
                    ' holds afterwards is saved by GuardarProtocolo.
                    Dim protocoloActual As String = ObtenerProtocoloComprobacion(False)
                    Dim protocoloAnterior As String = protocoloActual
                    Dim fechaCadLicenciaAz As DateTime = fechaCaducidad
                    Dim TipoLicAz As Integer = tipoLic
                    Dim descuento As Double = 0
                    Dim estadoRegistro As Long = 0
                    Dim codigoRegistro As Integer = 0
                    Dim clavePromocion As String = msj("{CD4DE508-057F-41C4-ABDC-B4A58F884918}")
                    Dim fechaInicioPromocion As DateTime = New Date(2000, 1, 1)
                    Dim fechaFinPromocion As DateTime = New Date(2000, 1, 1)
                    Dim textoPromocion As String = ""
                    Dim descPromo As Double = 0
                    Dim estadoPromocion As Long = 0
                    Dim estadoPromocionConsulta As String = DiasPromocionSolucionInternet()
                    Dim estadoComprobaciones As Long = 0

                    Dim resActualizarDemo As Boolean = canal.ActualizarDemo(protocoloActual, disco_num, procAzure, numero, rutaArchivo, fechaActualizacion, url, tipoPrograma, version,
                                                                            _Util.obtenerF_Instalacion, fechaCaducidad, tipoLic, estado, dias, Id, compilacion, "", sitioDescarga,
                                                                            fechaCadLicenciaAz, TipoLicAz, descuento, estadoRegistro, codigoRegistro, clavePromocion,
                                                                            fechaInicioPromocion, fechaFinPromocion, textoPromocion, descPromo, estadoPromocion,
                                                                            estadoPromocionConsulta, estadoComprobaciones)

                    ' The answers are applied without looking at resActualizarDemo, so _Util and
                    ' DescuentoAz change even when the call returns False.
                    _Util.TipoLicAz = TipoLicAz
                    _Util.fCadAz = fechaCadLicenciaAz
                    DescuentoAz = descuento
                    GuardarDescuentoAz(DescuentoAz)

                    ' TipoLicAz 1 triggers the same repair of both terminal entries that state 1
                    ' triggers in BuscarNumeroDeVersiones.
                    If TipoLicAz = 1 Then
                        _Util.RepararDatosTerminal(msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}"))
                        _Util.RepararDatosTerminal(msj("{b1950c38-965b-41cf-a26c-b5a3e55fd756}"))
                        _Util.RegOkWin()
                    End If

                    ' Reaching this line is the only way VersionNueva becomes True.
                    BajadaOpcional = True

                    GuardarProtocolo(protocoloActual)

                    ' Same bookkeeping as in BuscarNumeroDeVersiones, except that estadoRegistro
                    ' is stored through a different statement key.
                    Dim numReg4 As Integer = bd.GrabacionBD(msj("{ff4ba09c-c1cd-4a0f-930b-a448e3e0028a}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                    Dim numReg5 As Integer = bd.GrabacionBD(msj("{6f2d8b41-e9a7-4c03-b5f6-2a18c7d09e53}") & Date.Now.ToShortDateString & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
                    bd.GrabacionBD(msj("{b84e3f12-7c59-4a2d-96e0-d3a1f57b8c24}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                    Dim numReg6 As Integer = bd.GrabacionBD(msj("{a3d51e86-29bf-4c47-8e0a-61f7c3b29d05}") & CStr(estadoRegistro) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                    If codigoRegistro > 0 Then
                        If codigoRegistro = 1 Then

                            Dim msgDemo As New frmMensajeRegistro(msj("{47c0e9a2-d816-4b3e-95f7-b2a4c01e68d9}") & CStr(estadoRegistro))
                            Dim myDialogResult As DialogResult = msgDemo.ShowDialog()

                        ElseIf codigoRegistro = 2 Then
                            ' Unlike BuscarNumeroDeVersiones, code 2 here shows the renewal dialog
                            ' without comparing dates.
                            Dim msgDemos As New frmMensajeRenovacion(fechaCadLicenciaAz.ToShortDateString)
                            Dim myDialogResults As DialogResult = msgDemos.ShowDialog()
                        End If
                    End If

                    If clavePromocion <> msj("{CD4DE508-057F-41C4-ABDC-B4A58F884918}") Then
                        GuardarPromocion(clavePromocion, textoPromocion, fechaInicioPromocion, fechaFinPromocion, descPromo, estadoPromocion)
                    End If

                    If estadoComprobaciones > 0 Then
                        GuardarNumeroComprobaciones(estadoComprobaciones)
                    End If

                End If
                Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
                canal2.Close()

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Maps a 0/1 column to one of two keys, as cp2 is chosen in
    ''' GuardarNumeroDeComprobacionesRealizadasEnAzure, but returns an empty string when there is no
    ''' row, the value is DBNull or the value is anything else. The result is sent to the service as
    ''' estadoPromocionConsulta.
    ''' </summary>
    Private Function DiasPromocionSolucionInternet() As String
        Dim mensaje As String = ""
        Dim proceso As String = msj("{f746951b-8ac3-463f-ae9d-8a23a687d483}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            If IsDBNull(dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}"))) = 0 Then
                If dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}")) = 0 Then
                    mensaje = msj("{A4E5438F-0DB3-4764-AECD-2431D322D78C}")

                ElseIf dr(msj("{71e03aba-0094-4077-ab70-90d1bc3fde9f}")) = 1 Then
                    mensaje = msj("{39812D9D-06D9-4C16-91D9-254C25025F6B}") 'guardar estado promocion con descuento
                End If
            End If
        End If
        dr.Close()
        Return mensaje

    End Function

    ''' <summary>
    ''' Stores a promotion only when the count query for clave and this disco_num &amp; procAzure
    ''' gives 0, so a clave already on record is not written again. The base row takes clave, texto
    ''' and fechaInicio; the discount statement and the end date/estado statement follow only when
    ''' texto differs from a default key. CStr formats the dates and the Double using the current
    ''' culture.
    ''' </summary>
    Private Sub GuardarPromocion(clave As String, texto As String, fechaInicio As Date, fechaFin As Date, descuento As Double, estado As Long)
        Dim existe As Long = 0

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(msj("{8b2e7d40-c5a9-4f16-a3d8-97e1b06c42fa}") & clave & msj("{d6a4f2c8-1e73-4b95-806f-3ab9e5c71d24}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
        ' When there is no row, existe stays 0 and the promotion counts as absent, the same as a
        ' count of 0.
        If dr.Read Then existe = CLng(dr(msj("{e73a05c8-1d94-4b62-9f08-5a6c2e1b7d39}")))
        dr.Close()

        If existe = 0 Then
            Dim numReg1 As Integer = bd.GrabacionBD(msj("{d777904b-983c-4d71-aae6-3972a5e281c7}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
            Dim numReg2 As Integer = bd.GrabacionBD(msj("{2e2cb0a1-9a19-4736-8bab-2912d7cba7ee}") & clave & msj("{6c81a5f3-e0d4-4297-b1c9-58f2a7e3d06b}") & texto & msj("{b9e04d67-2c83-4a51-9f7e-d1c6a84b3e20}") & CStr(fechaInicio) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

            If texto <> msj("{b43da2e1-4daf-4b5d-b8b4-333a1f79785b}") Then
                Dim numReg3 As Integer = bd.GrabacionBD(msj("{d547339a-8edc-456f-96fb-6b98ce50b5d5}") & clave & msj("{4f7a1c93-b8e2-4d06-a5c1-e9d37f20b864}") & CStr(descuento) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
                Dim numReg4 As Integer = bd.GrabacionBD(msj("{b58c8304-b988-43d5-859b-aa8c145bf254}") & clave & msj("{e1d85b6a-3f04-4c97-82ad-7c0e4b9f2a13}") & CStr(fechaFin) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{7a39f2d4-c6e1-4b58-9d07-a15e83c6b4f9}") & CStr(estado) & msj("{c4f06e81-9a2d-4e3b-b7f5-2d8c19a0e367}"))
            End If
        End If
    End Sub

    Friend Function ObtenerProtocoloComprobacion(todos As Boolean) As String

        Dim protocolo As String = ""
        Dim proceso As String = msj("{c95818fe-2ced-4a4d-9f93-3fde48de89cc}") & IIf(todos, msj("{ee8c7ad3-204a-4cf2-9de8-40afdb4407a7}"), msj("{1d6b4e92-a7c3-4f05-8b1e-e3f92d5a0c78}")) & msj("{93e5c0a7-4b1f-4d82-a6e9-0f7d2c84b51e}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then protocolo = IIf(IsDBNull(dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}"))), "", dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}")))
        dr.Close()

        Return protocolo

    End Function

    ''' <summary>
    ''' Two statements run in order, and the second one carries the protocol text.
    ''' </summary>
    Private Sub GuardarProtocolo(protocolo As String)
        Dim numReg1 As Integer = bd.GrabacionBD(msj("{5e9bd7f8-ef41-4fcb-a6b7-78982534d99f}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
        Dim numReg2 As Integer = bd.GrabacionBD(msj("{f45a3fd6-1542-43f5-8420-e281f2a89f2f}") & disco_num & procAzure & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & protocolo & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
    End Sub

    ''' <summary>
    ''' Used when tipoLic is 1, numeroActual is past the threshold and no site row exists. It asks
    ''' the service for a temporary licence built from the local expiry, copia_usu and licence type,
    ''' then submits that licence with the version data through GrabarLicencia. On success it stores
    ''' the licence, the reply and today's date, and applies the expiry and state parsed from
    ''' mensajeRegistro.
    ''' </summary>
    Friend Sub ComprobarNumeroDeVersiones(ByRef _Util As Utilidades.Utilidades1, tipoPrograma As Integer, numero As Long, rutaArchivo As String, fechaActualizacion As String, url As String, version As String, dias As Long, Id As String, compilacion As String, estado As String)

        Dim mensajeRegistro As String = ""

        Try

            Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
            Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
            Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)

            Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

            If canal.EstaActivo Then

                Dim pp As DateTime = _Util.ObtenerFechaCaducidad
                Dim licAct As Integer = _Util.ObtenerTipoLic
                Dim LicenciaTemporal As String = canal.GenerarLicencia(0, pp, copia_usu, licAct)
                Dim codigoRegistro As Integer = 0

                Dim resul5 As Boolean = canal.GrabarLicencia(LicenciaTemporal, _Util.obtenerF_Instalacion, pp, copia_usu, licAct, fechaActualizacion, url, version, Id, compilacion,
                                                  mensajeRegistro, codigoRegistro, disco_num, procAzure, estado, numero, dias, "")

                If resul5 Then

                    GuardarLicenciaGenerada(LicenciaTemporal)

                    Dim numReg1 As Integer = bd.GrabacionBD(msj("{f1b94d26-0a7e-4c35-9d18-6e3f27a8c5b0}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                    Dim numReg2 As Integer = bd.GrabacionBD(msj("{d31dd3b3-9e1e-4289-bacb-e724266f636f}") & mensajeRegistro & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                    ' Same '#' layout as in BuscarNumeroDeVersiones, with hex ticks in field 1 and
                    ' the state in field 2. pp is reused to hold the service expiry, so the
                    ' renewal dialog below shows that date.
                    Dim parteFecha As String = mensajeRegistro.Split("#"c)(1)
                    pp = New Date(Convert.ToInt64(parteFecha, 16))
                    Dim instAct As Integer = CInt(mensajeRegistro.Split("#"c)(2))

                    _Util.EstadoAz = instAct
                    _Util.fCadAz = pp

                    resul5 = False

                    Dim numReg3 As Integer = bd.GrabacionBD(msj("{ff4ba09c-c1cd-4a0f-930b-a448e3e0028a}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                    Dim numReg4 As Integer = bd.GrabacionBD(msj("{6f2d8b41-e9a7-4c03-b5f6-2a18c7d09e53}") & Date.Now.ToShortDateString & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))

                    If codigoRegistro > 0 Then
                        If codigoRegistro = 1 Then
                            ' Code 1 here shows frmMensajeRegistro with empty text, while the
                            ' other paths pass a key followed by estadoRegistro.
                            Dim msgDemo As New frmMensajeRegistro("")
                            Dim myDialogResult As DialogResult = msgDemo.ShowDialog()
                        ElseIf codigoRegistro = 2 Then
                            Dim msgDemos As New frmMensajeRenovacion(pp.ToShortDateString)
                            msgDemos.ShowDialog()
                        End If
                    End If

                End If

            End If
            Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
            canal2.Close()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The first statement uses the same key that starts GuardarRegistroLicencia, and the second
    ''' stores licencia for this disco_num &amp; procAzure.
    ''' </summary>
    Private Sub GuardarLicenciaGenerada(licencia As String)
        Dim numReg1 As Integer = bd.GrabacionBD(msj("{f8928bac-6057-48cc-86b9-69c63bd44fc8}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
        Dim numReg2 As Integer = bd.GrabacionBD(msj("{a27d6c05-e8b3-4f19-9c42-b5e0d7f1a836}") & disco_num & procAzure & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & licencia & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
    End Sub

    ''' <summary>
    ''' Reads disco_num and procAzure from _Util at call time, rather than using the copies taken in
    ''' the constructor.
    ''' </summary>
    Private Sub GuardarDescuentoAz(descuento As Double)
        Dim numReg1 As Integer = bd.GrabacionBD(msj("{3b5a7ba9-716f-46e3-8f26-967d09baa703}") & _Util.disco_num & _Util.procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
        Dim numReg2 As Integer = bd.GrabacionBD(msj("{0c8f3e56-d71a-4b92-a4e0-6b3d95c2f8e7}") & _Util.disco_num & _Util.procAzure & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & CStr(descuento) & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
    End Sub

    ''' <summary>
    ''' Returns the service's ObtenerVersionNueva answer for copia_usu. It returns the default key
    ''' when EstaActivo is False or when a call throws before that answer arrives.
    ''' </summary>
    Private Function ObtenerClaveDeInstalacion() As String

        Dim clave As String = msj("{e4b2d7a9-0f63-4c18-b5d2-a97c3e1f0b46}")

        Try
            Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
            Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
            Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)

            Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

            If canal.EstaActivo Then
                Dim reg As Date = _Util.ObtenerFechaCaducidad
                Dim licAct As Integer = _Util.ObtenerTipoLic
                Dim LicenciaTemporal As String = canal.GenerarLicencia(0, reg, copia_usu, licAct)
                clave = canal.ObtenerVersionNueva(copia_usu)
            End If
            Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
            canal2.Close()

        Catch ex As Exception
        End Try

        Return clave

    End Function

    ''' <summary>
    ''' Registers a licence with the service only when CompruebaLicenciaDemoEnviada accepts it. On
    ''' success the steps run in this order: store the licence and reply, parse the reply, set the
    ''' RegOk entries, delete two files from the startup folder, run CrearTablas and
    ''' MarcarLicenciaRegistrada, show any dialog, and record estadoRegistro. A throw at any step
    ''' skips the remaining steps and leaves the earlier ones applied.
    ''' </summary>
    Private Sub RegistrarLicenciaEnBD(licencia As String, tipoPrograma As Integer)

        Dim respuesta As String = ""

        Try
            If CompruebaLicenciaDemoEnviada(licencia) Then

                Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
                Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
                Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)
                Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel

                Dim codigoRegistro As Integer = 0
                Dim estadoRegistro As Long = 0
                Dim registrada As Boolean = canal.RegistrarLicencia(licencia, disco_num, procAzure, CStr(tipoPrograma), respuesta, codigoRegistro, estadoRegistro)

                If registrada Then

                    GuardarRegistroLicencia(licencia, respuesta)

                    ' The reply uses the '#' layout: the hex ticks in field 1 give fechaCaducidad,
                    ' and field 2 holds the activation state.
                    Dim parteFecha As String = respuesta.Split("#"c)(1)
                    Dim fechaCaducidad As Date = New Date(Convert.ToInt64(parteFecha, 16))
                    Dim estadoActivacion As Integer = CInt(respuesta.Split("#"c)(2))
                    Dim numeroActivacion As String = ObtenerNumeroActivacion(licencia)

                    ' claveRegistro joins the two-digit year, the day, the month and the
                    ' activation number with a separator. Day and month are not zero-padded, so
                    ' day 5 of month 3 in a year ending in 31 gives "31", "5", "3" before
                    ' numeroActivacion.
                    Dim claveRegistro As String = fechaCaducidad.Year.ToString.Substring(2) & msj("{b6d91f3e-2a7c-4e05-98b4-c3f0e6a1d572}") & CStr(fechaCaducidad.Day) & msj("{b6d91f3e-2a7c-4e05-98b4-c3f0e6a1d572}") & CStr(fechaCaducidad.Month) & msj("{b6d91f3e-2a7c-4e05-98b4-c3f0e6a1d572}") & numeroActivacion

                    _Util.RegOk(claveRegistro, msj("{8c941090-7f30-43b6-a1de-85b0cb08bf67}"), "")
                    _Util.RegOk(claveRegistro, msj("{58e3a0c7-f9d2-4b16-a3e8-14b7d0c6f9a2}"), "")
                    _Util.RegOkWin()

                    ' Kill runs only after File.Exists confirms the file, so a missing file does
                    ' not raise an error.
                    If IO.File.Exists(Application.StartupPath & msj("{c3f7a2e9-64b0-4d8e-9a15-e8d20b7c4f63}")) Then Kill(Application.StartupPath & msj("{c3f7a2e9-64b0-4d8e-9a15-e8d20b7c4f63}"))
                    If IO.File.Exists(Application.StartupPath & msj("{9e0b4c71-d3f8-4a26-b7c5-0a6e1d93f8b4}")) Then Kill(Application.StartupPath & msj("{9e0b4c71-d3f8-4a26-b7c5-0a6e1d93f8b4}"))

                    CrearTablas()
                    MarcarLicenciaRegistrada()

                    If codigoRegistro > 0 Then
                        If codigoRegistro = 1 Then
                            Dim msgDemo As New frmMensajeRegistro(msj("{9d4b563a-4863-40c8-9560-6c583a8b4d2c}") & CStr(estadoRegistro))
                            Dim myDialogResult As DialogResult = msgDemo.ShowDialog()
                        ElseIf codigoRegistro = 2 Then
                            Dim msgDemos As New frmMensajeRenovacion(fechaCaducidad.ToShortDateString)
                            Dim myDialogResults As DialogResult = msgDemos.ShowDialog()
                        End If
                    End If

                    ' Here estadoRegistro is written only when it is positive, whereas
                    ' BuscarNumeroDeVersiones writes it every time.
                    If estadoRegistro > 0 Then
                        Dim numReg1 As Integer = bd.GrabacionBD(msj("{b84e3f12-7c59-4a2d-96e0-d3a1f57b8c24}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
                        Dim numReg2 As Integer = bd.GrabacionBD(msj("{2a90c6e7-51d8-4f3b-8e14-c7b25d09a6f1}") & CStr(estadoRegistro) & msj("{3c7e91a5-4d28-4b6f-a0e3-95b1f8d24c67}") & disco_num & procAzure & msj("{5e4ea300-0b34-4ba9-8ff8-cd9de8feba2c}"))
                    End If

                    Dim numReg3 As Integer = bd.GrabacionBD(msj("{d777904b-983c-4d71-aae6-3972a5e281c7}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))

                End If
                Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
                canal2.Close()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same statement that ends RegistrarLicenciaEnBD and that also appears in
    ''' GuardarPromocion and BuscarNumeroDeVersiones.
    ''' </summary>
    Private Sub MarcarLicenciaRegistrada()
        Dim numReg As Integer = bd.GrabacionBD(msj("{d777904b-983c-4d71-aae6-3972a5e281c7}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}"))
    End Sub

    ''' <summary>
    ''' This method and GuardarRegistroLicencia bypass GrabacionBD and call OleDbCommand on
    ''' bd._conexion directly, so that connection must already be open. Otherwise ExecuteNonQuery
    ''' throws and the Catch in RegistrarLicenciaEnBD ends the registration.
    ''' </summary>
    Private Sub CrearTablas()
        Dim sqlClave As String = msj("{6aac2ff5-9f61-4328-97e7-5dad5d8f89b1}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim strComando As New OleDb.OleDbCommand(sqlClave, bd._conexion)
        strComando.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Runs four statements in a fixed order: a keyed statement, one carrying licencia, another
    ''' keyed statement, and one carrying respuesta.
    ''' </summary>
    Private Sub GuardarRegistroLicencia(licencia As String, respuesta As String)

        Dim sql1 As String = msj("{f8928bac-6057-48cc-86b9-69c63bd44fc8}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        Dim strComando As New OleDb.OleDbCommand(sql1, bd._conexion)
        Dim numReg As Integer = strComando.ExecuteNonQuery()

        sql1 = msj("{d2a86f0b-5e39-4c71-8f4a-b6e0c2d7a935}") & licencia & msj("{7B080FC7-35A8-41D9-81C1-B3DDC96D5203}") & disco_num & procAzure & msj("{a80f3d59-c2e7-4b64-91d0-5f3a8e6c1b72}")
        strComando = New OleDb.OleDbCommand(sql1, bd._conexion)
        strComando.ExecuteNonQuery()

        sql1 = msj("{1f4c9e83-7b06-4da5-b2e8-c9d41a0f6e37}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")
        strComando = New OleDb.OleDbCommand(sql1, bd._conexion)
        strComando.ExecuteNonQuery()

        sql1 = msj("{e9d05b3a-8f71-4c2e-a6d4-73b0e9c5f218}") & respuesta & msj("{7B080FC7-35A8-41D9-81C1-B3DDC96D5203}") & disco_num & procAzure & msj("{a80f3d59-c2e7-4b64-91d0-5f3a8e6c1b72}")
        strComando = New OleDb.OleDbCommand(sql1, bd._conexion)
        numReg = strComando.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Returns "" on any exception, so callers only need to test the length. The parameter
    ''' copia_usu shadows the field of the same name, and callers pass tipoPrograma into it.
    ''' </summary>
    Private Function ObtenerLicenciaComprobada(protocolo As String, copia_usu As Integer) As String
        Dim licencia As String = ""

        Try

            Dim basicBinding As ServiceModel.BasicHttpBinding = New ServiceModel.BasicHttpBinding()
            Dim cliente As ServiceModel.EndpointAddress = New ServiceModel.EndpointAddress(msj("{3DCE079D-EB14-4519-A920-C7CCEA3E3D07}"))
            Dim factory As ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1) = New ServiceModel.ChannelFactory(Of ActualizacionesAzure.IService1)(basicBinding, cliente)

            Dim canal As ActualizacionesAzure.IService1 = factory.CreateChannel
            licencia = canal.ObtenerLicencia_X_LicenciaTemporal(protocolo, copia_usu)
            Dim canal2 As ServiceModel.IClientChannel = DirectCast(canal, ServiceModel.IClientChannel)
            canal2.Close()

        Catch ex As Exception
            licencia = ""
        End Try

        Return licencia

    End Function

    ''' <summary>
    ''' Returns True when the stored date is fewer than 3 day boundaries before now. DateDiff with
    ''' DateInterval.Day counts midnights crossed, so a date from late yesterday gives 1. No row
    ''' gives False, and a value that CDate cannot parse throws.
    ''' </summary>
    Private Function ComprobarSiTieneQueActualizarComprobador() As Boolean
        Dim RealizarActualizacionComprobador As Boolean = False

        Dim proceso As String = msj("{6dada4d6-23e4-4071-acb5-4a2a60f52993}") & disco_num & procAzure & msj("{73DC472C-5E4C-4458-970E-EC9A15301BEC}")

        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(proceso)
        If dr.Read Then
            Dim DiasActualizacionUltima As Date = CDate(dr(msj("{8a4fcca2-f577-4dab-bd66-e471160787e6}")))
            If DateDiff(DateInterval.Day, DiasActualizacionUltima, DateTime.Now) < 3 Then
                RealizarActualizacionComprobador = True
            End If
        End If
        dr.Close()

        Return RealizarActualizacionComprobador
    End Function

    ''' <summary>
    ''' Takes the two characters at positions 20 and 21 of the second '#' field. If the licence has
    ''' fewer than two fields, or that field is shorter than 22 characters, the default key is
    ''' returned.
    ''' </summary>
    Private Function ObtenerNumeroActivacion(licencia As String) As String

        Dim instAct As String = msj("{b43da2e1-4daf-4b5d-b8b4-333a1f79785b}")

        Try

            Dim texto As String = licencia
            Dim parte As String = texto.Split("#"c)(1)

            instAct = parte.Substring(20, 2)
        Catch ex As Exception

        End Try

        Return instAct

    End Function


    ''' <summary>
    ''' Rebuilds a date from licence fields: the day from characters 21–22 of field 1, the month
    ''' from field 3 after its first four characters, and the year from a prefix key plus field 5
    ''' after index 11. It returns True only when that date is more than one month after now. A
    ''' licence of 25 characters or fewer, missing fields, non-numeric parts or an impossible date
    ''' all give False.
    ''' </summary>
    Private Function CompruebaLicenciaDemoEnviada(licencia As String) As Boolean

        Dim resultado As Boolean = False

        If licencia.Length > 25 Then

            Try
                Dim progDemo As String = licencia
                Dim partes As String() = progDemo.Split("#"c)

                Dim diaControl As Integer = CInt(partes(1).Substring(19, 2))
                Dim mes As Integer = CInt(partes(3).Substring(4))
                Dim dia As Integer = CInt(partes(1).Substring(21, 2))
                Dim anio As Integer = CInt(msj("{4a8e2f61-b0d7-4c39-95e3-0d1c6b8a7f24}") & partes(5).Substring(11))

                Dim fecha As Date = New Date(anio, mes, dia)

                ' A date exactly one month ahead, or any earlier date, returns False.
                If fecha > Date.Now.AddMonths(1) Then
                    resultado = True
                Else
                    resultado = False
                End If

            Catch ex As Exception
                resultado = False
            End Try

        End If

        Return resultado

    End Function

End Class
