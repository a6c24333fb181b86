' Downloads a customer's offer from remote services into a clsOferta that the caller passes by
' reference, and separately fetches the customer's frame list. There are three ways to download
' the offer. Actualizar asks one client for a header with per-category counts and then pulls each
' category in turn. Actualizar3 gets every list in a single request. Actualizar2 gets a header
' with counts and then requests each category page by page, retrying failed calls. The last two
' then send a type "6" header call and a "FIN_DESCARGA" notice, write progress text and the next
' timer interval to the shared ModelLocator instance, and may show a message box.
' CopiarCabeceraOferta copies the common header fields into each request object, and every public
' function reports its outcome as an eErrores value.
Namespace Servicios
''' <summary>
''' The module keeps no fields of its own; the only state its functions share is what they read and
''' write on Model.ModelLocator.GetInstance and the current thread's culture, which Actualizar3 and
''' Actualizar2 change and leave changed.
''' </summary>
Module ServicioOferta

    ''' <summary>
    ''' Actualiza todos los datos de la oferta 
    ''' </summary>
    Public Function Actualizar(ByRef cOferta As ClassLibraryAlroza.EntidadesAlroza.clsOferta) As Aplicacion.Modulos.Enumeraciones.eErrores

        ' Runs the header call and then the category fetches on one client in a fixed order:
        ' Lentes, Lengra, Lendia, Claves, Lentra, Lensup, Lendat, Tracab, Splcab, Spldat, Valfij.
        ' The results land directly on cOferta. Its list properties must already exist, because
        ' several are read or appended to without a null check. Proxy setup comes before the
        ' service client is constructed on the lines below.
        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

        ' Assigned in each branch of the final result check or in the Catch, so every path that
        ' reaches the Return has set it.
        Dim oError As Aplicacion.Modulos.Enumeraciones.eErrores
        Dim oServicio As New Aplicacion.ServRefActualizarOferta.IwcfActualizarOfertaClient
        ' Holds the outcome of the header call and is then handed to each getlistOFT_* call and
        ' re-tested after it. Once it is anything other than rwcfOK, no later fetch runs and the
        ' function ends with enumERROR.
        Dim rResultadoWCF As Aplicacion.Modulos.Enumeraciones.eResultadoWCF
        Dim oDatosOferta As ClassLibraryAlroza.EntidadesAlroza.clsOferta
        Dim cOfertaCabecera As ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera
        ' Handed to the header call and written to the log only after a failed header call.
        Dim sMsgError As String
        ' These hold one batch each for the two categories that are fetched in a loop. Each batch
        ' is appended to cOferta and the variable is cleared after every pass.
        Dim lLENDIA As List(Of ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDIA)
        Dim lLENTRA As List(Of ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTRA)

        sMsgError = ""

        Try
            ' Configuration runs inside the Try, so a failure here is logged, the client is
            ' aborted and the function returns enumEXCEPCION.
            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)
            Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_actualizacion_oferta, "ServicioOferta.Actualizar")

            'S'instancia una cabecera
            cOfertaCabecera = New ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera
            'S'omplen les dades generals
            cOfertaCabecera.CANAL_DIST = cOferta.CANAL_DIST
            ' This request carries only these seven fields. Unlike CopiarCabeceraOferta, it does
            ' not copy the priority flag, registration key, IP or FECHA_NVA_SAP.
            cOfertaCabecera.CLIENTE = cOferta.CLIENTE
            cOfertaCabecera.FECHA_NVA = cOferta.FECHA_NVA
            cOfertaCabecera.FECHA_OFT = cOferta.FECHA_OFT
            cOfertaCabecera.ORG_VENTA = cOferta.ORG_VENTA
            cOfertaCabecera.SECTOR = cOferta.SECTOR
            cOfertaCabecera.TIPO_MONTURA = cOferta.TIPO_MONTURA
            ' Selects the kind of header request. The other functions put "5" and "6" in the same
            ' field on the same header type.
            cOfertaCabecera.TIPO_LLAMADA = "0"

            'S'executa la crida al web service
            rResultadoWCF = oServicio.Execute(cOfertaCabecera, sMsgError, Model.ModelLocator.GetInstance.Lenguaje)

            ' These two logs show each date's raw text next to its parsed value. DateTime.Parse
            ' uses whatever culture the thread has at this moment, and Actualizar3 or Actualizar2
            ' may already have changed it on the same thread. Text that cannot be parsed throws
            ' and ends the update in the Catch with enumEXCEPCION, after the header call has
            ' already run.
            If String.IsNullOrEmpty(cOfertaCabecera.FECHA_NVA) = True Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA Nulo o vacio", "")
            Else
                Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA -->, " & cOfertaCabecera.FECHA_NVA & "[" & DateTime.Parse(cOfertaCabecera.FECHA_NVA) & "]", "")
            End If

            If String.IsNullOrEmpty(cOfertaCabecera.FECHA_OFT) = True Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT Nulo o vacio", "")
            Else
                Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT -->, " & cOfertaCabecera.FECHA_OFT & "[" & DateTime.Parse(cOfertaCabecera.FECHA_OFT) & "]", "")
            End If

            ' The lists are downloaded only when FECHA_NVA is not earlier than FECHA_OFT. When it
            ' is earlier, nothing is fetched, but rResultadoWCF still holds the header result. An
            ' OK header then still returns enumOK and copies FECHA_NVA and oRETURN back, with
            ' cOferta's lists untouched. Example: FECHA_NVA 01/03 and FECHA_OFT 15/03 under a
            ' day-first culture skip the downloads. A null or empty date throws here and goes to
            ' the Catch.
            If DateTime.Parse(cOfertaCabecera.FECHA_NVA) < DateTime.Parse(cOfertaCabecera.FECHA_OFT) Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> FECHA_NVA" & Resources.Strings.es_anterior_a & " FECHA_OFT. " & Resources.Strings.no_se_actualiza_la_oferta, "ServicioOferta.Actualizar")

            Else

                ' Lentes is fetched only when the header reported a positive iLentes. Otherwise
                ' cOferta.listOFT_LENTES keeps what it had, and the next block still reads its
                ' Count, so the list must not be Nothing.
                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_cabecera_oferta_ok, "ServicioOferta.Actualizar")

                    'S'ha descargat la cabecera OK. Ara cal descarregar els item
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentes: " & cOfertaCabecera.iLentes.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")
                    ' Lentes, Lengra, Claves and every later single-call category replace the
                    ' whole list on cOferta with the returned one. Lendia and Lentra are instead
                    ' appended with AddRange.
                    If cOfertaCabecera.iLentes > 0 Then cOferta.listOFT_LENTES = oServicio.getlistOFT_LENTES(rResultadoWCF)

                Else
                    ' After a failed header call the service's error text is logged, and every
                    ' following block is bypassed because each one requires rwcfOK.
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("Error SAP: " & sMsgError, "ServicioOferta.Actualizar")
                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    ' From here on, each category is split across two blocks. The first block
                    ' fetches a list. The next block, gated on rResultadoWCF, logs that list's
                    ' size before starting the following fetch.
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_LENTES OK [" & cOferta.listOFT_LENTES.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lengra: " & cOfertaCabecera.iLengra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iLengra > 0 Then cOferta.listOFT_LENGRA = oServicio.getlistOFT_LENGRA(rResultadoWCF)
                End If

                'S'ha descargat la cabecera i els lentes OK. Ara cal descarregar les llistes
                If cOfertaCabecera.iLendia > 0 And rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                    'S'ha descargat la cabecera i els lentes i els lengra OK. Ara cal descarregar les llistes
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_LENGRA OK [" & cOferta.listOFT_LENGRA.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendia: " & cOfertaCabecera.iLendia.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    ' Calls getlistOFT_LENDIA repeatedly on the same client and appends each
                    ' batch. The loop ends once the accumulated count reaches iLendia or a call
                    ' fails. Example: iLendia 2500 with batches of 1000 takes three passes,
                    ' leaving 1000, 2000 and then 2500 records.
                    Do
                        lLENDIA = New List(Of ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENDIA)
                        lLENDIA = oServicio.getlistOFT_LENDIA(rResultadoWCF)
                        ' A batch that is Nothing, or that comes with a failed result, is not
                        ' appended. The failed result also ends the loop.
                        If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And lLENDIA IsNot Nothing Then
                            cOferta.listOFT_LENDIA.AddRange(lLENDIA)
                        End If
                        ' Logs the running total after each pass, including a pass that added
                        ' nothing.
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Downloaded " & cOferta.listOFT_LENDIA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")
                        lLENDIA = Nothing
                    Loop While cOferta.listOFT_LENDIA.Count < cOfertaCabecera.iLendia And rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                End If

                ' Runs only if Lendia finished without a failure, or was never entered while the
                ' result was still OK.
                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_LENDIA OK [" & cOferta.listOFT_LENDIA.Count.ToString & "]", "ServicioOferta.Actualizar")
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Claves: " & cOfertaCabecera.iClaves.ToString, "ServicioOferta.Actualizar")
                    ' Claves has no unit word in its log line, but otherwise follows the
                    ' single-call pattern: fetch only for a positive header count, replacing the
                    ' list on cOferta.
                    If cOfertaCabecera.iClaves > 0 Then cOferta.listOFT_CLAVES = oServicio.getlistOFT_CLAVES(rResultadoWCF)
                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_CLAVES OK [" & cOferta.listOFT_CLAVES.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentra: " & cOfertaCabecera.iLentra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iLentra > 0 Then cOferta.listOFT_LENTRA = oServicio.getlistOFT_LENTRA(rResultadoWCF)

                    'S'ha descargat, la cabecera, l'estoc i les claus OK. Ara cal descarregar les llistes
                    Do
                        ' Same loop as Lendia. Each pass appends to cOferta.listOFT_LENTRA, and
                        ' the loop stops when that list reaches iLentra records or a call fails.
                        lLENTRA = New List(Of ClassLibraryAlroza.Estructuras.clsZOFT_INET_LENTRA)
                        lLENTRA = oServicio.getlistOFT_LENTRA(rResultadoWCF)
                        If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And lLENTRA IsNot Nothing Then
                            cOferta.listOFT_LENTRA.AddRange(lLENTRA)
                        End If
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Downloaded " & cOferta.listOFT_LENTRA.Count.ToString, "ServicioOferta.Actualizar")
                        lLENTRA = Nothing
                    Loop While cOferta.listOFT_LENTRA.Count < cOfertaCabecera.iLentra And rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                End If

                ' Lensup follows the single-call pattern. Its guard is a non-zero count rather
                ' than a positive one.
                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_LENTRA OK [" & cOferta.listOFT_LENTRA.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lensup: " & cOfertaCabecera.iLensup.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iLensup <> 0 Then cOferta.listOFT_LENSUP = oServicio.getlistOFT_LENSUP(rResultadoWCF)

                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> getlistOFT_LENSUP OK [" & cOferta.listOFT_LENSUP.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendat: " & cOfertaCabecera.iLendat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    ' Lendat, Tracab, Splcab, Spldat and Valfij each follow the same single-call
                    ' pattern in that order, each fetched only while rResultadoWCF is still
                    ' rwcfOK.
                    If cOfertaCabecera.iLendat > 0 Then cOferta.listOFT_LENDAT = oServicio.getlistOFT_LENDAT(rResultadoWCF)

                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>getlistOFT_LENDAT OK[" & cOferta.listOFT_LENDAT.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>Download Tracab: " & cOfertaCabecera.iTracab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iTracab > 0 Then cOferta.listOFT_TRACAB = oServicio.getlistOFT_TRACAB(rResultadoWCF)

                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>getlistOFT_TRACAB OK[" & cOferta.listOFT_TRACAB.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>Download Splcab: " & cOfertaCabecera.iSplcab.ToString, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iSplcab > 0 Then cOferta.listOFT_SPLCAB = oServicio.getlistOFT_SPLCAB(rResultadoWCF)

                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>getlistOFT_SPLCAB OK[" & cOferta.listOFT_SPLCAB.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>Download Spldat: " & cOfertaCabecera.iSpldat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iSpldat > 0 Then cOferta.listOFT_SPLDAT = oServicio.getlistOFT_SPLDAT(rResultadoWCF)

                End If

                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>getlistOFT_SPLDAT OK[" & cOferta.listOFT_SPLDAT.Count.ToString & "]", "ServicioOferta.Actualizar")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>Download Valfij: " & cOfertaCabecera.iValfij.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar")

                    If cOfertaCabecera.iValfij > 0 Then cOferta.listOFT_VALFIJ = oServicio.getlistOFT_VALFIJ(rResultadoWCF)

                End If

                ' This is the final success log, for Valfij. Because it reads Count even when
                ' iValfij was 0, listOFT_VALFIJ must exist on cOferta as well.
                If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***>getlistOFT_VALFIJ OK[" & cOferta.listOFT_VALFIJ.Count.ToString & "]", "ServicioOferta.Actualizar")
                End If

            End If

            ' The client is closed only on the normal path. The Catch aborts it instead.
            oServicio.Close()

            ' The result depends only on the last value of rResultadoWCF, so the first failing
            ' call decides it even though earlier lists are already stored on cOferta.
            If rResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_no_se_ha_podido_recuperar_oferta, "ServicioOferta.Actualizar")
                oError = Modulos.Enumeraciones.eErrores.enumERROR
            Else
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_oferta_descargada_ok, "ServicioOferta.Actualizar")
                ' FECHA_NVA and oRETURN are copied back only on success. A failed run leaves
                ' cOferta's date unchanged, while its lists may already hold data fetched before
                ' the failure.
                cOferta.FECHA_NVA = cOfertaCabecera.FECHA_NVA
                cOferta.oRETURN = cOfertaCabecera.oRETURN
                oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumOK
            End If
        Catch ex As Exception
            ' Abort is used because calling Close on a faulted communication object throws. The
            ' exception text is logged in full and enumEXCEPCION is returned.
            oServicio.Abort()
            Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.Actualizar")
            oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumEXCEPCION
        End Try

        oServicio = Nothing

        Return oError

    End Function

    ''' <summary>
    ''' Actualiza todos los datos de la oferta 
    ''' </summary>
    Public Function Actualizar3(ByRef cOferta As ClassLibraryAlroza.EntidadesAlroza.clsOferta) As Aplicacion.Modulos.Enumeraciones.eErrores

        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)
        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rResultadoWCF As Aplicacion.Modulos.Enumeraciones.eResultadoWCF
        Dim cOfertaV As ClassLibraryAlroza.EntidadesAlroza.clsOferta
        Dim oError As Aplicacion.Modulos.Enumeraciones.eErrores
        ' These two counts drive the progress percentage. The total is the sum of every list size
        ' in the single response, and the downloaded count grows as each list is merged.
        Dim iCantidadTotal As Integer
        Dim iCantidadDescargada As Integer
        Dim sMsgError As String
        Dim iRegistros As Integer
        Dim sMensajePendiente As String

        Dim oServicio As New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient

        Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)
        ' These timeouts are set after ConfiguracionServicio, so they take precedence over any
        ' timeouts it placed on the same binding.
        oServicio.Endpoint.Binding.SendTimeout = TimeSpan.FromMinutes(30)
        oServicio.Endpoint.Binding.CloseTimeout = TimeSpan.FromMinutes(30)

        sMsgError = ""
        iCantidadTotal = 0
        iCantidadDescargada = 0

        ' Starts as rwcfKO so that an exception before the first service call still counts as a
        ' failure in the Finally check. For a priority download it then shows the message box.
        rResultadoWCF = Modulos.Enumeraciones.eResultadoWCF.rwcfKO

        ' for date format problem
        System.Threading.Thread.CurrentThread.CurrentCulture = Model.ModelLocator.GetInstance.ci
        ' Both thread cultures now follow the culture kept on ModelLocator before any date is
        ' parsed or formatted below. The change is not undone when the function returns, so later
        ' code on the same thread keeps it.
        System.Threading.Thread.CurrentThread.CurrentUICulture = Model.ModelLocator.GetInstance.ci

        Try
            Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_actualizacion_oferta, "ServicioOferta.Actualizar3")

            ' This scratch offer receives the whole response, so cOferta gains data only through
            ' the merges below. It is given cOferta's header fields first because the request is
            ' built from it.
            cOfertaV = New ClassLibraryAlroza.EntidadesAlroza.clsOferta

            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Inicio llamada descarga oferta.v3", "")
            CopiarCabeceraOferta(cOferta, cOfertaV)
            cOfertaV.TIPO_LLAMADA = "0"
            rResultadoWCF = oServicio.getlistOferta("TODO", 0, cOfertaV)

            oServicio.Close()
            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Fin llamada descarga oferta.v3", "")

            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Inici càrrega fitxer oferta.v3", "")

            ' The whole merge and notice sequence runs only when the single request succeeded.
            ' Otherwise control goes straight to the final result check with the failed value.
            If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                Dim iCantidadClaves As Integer = 0
                Dim iCantidadLendat As Integer = 0
                Dim iCantidadLendia As Integer = 0
                Dim iCantidadLengra As Integer = 0
                Dim iCantidadLensup As Integer = 0
                Dim iCantidadLentes As Integer = 0
                Dim iCantidadLentra As Integer = 0
                Dim iCantidadSplcab As Integer = 0
                Dim iCantidadSpldat As Integer = 0
                Dim iCantidadTracab As Integer = 0
                Dim iCantidadValfij As Integer = 0

                ' Each list may come back as Nothing, which counts as 0 instead of throwing.
                ' Example: 1200 Lendia, 300 Lentra and 500 Lentes records, with nothing else, give
                ' iCantidadTotal = 2000.
                With cOfertaV
                    If .listOFT_CLAVES IsNot Nothing Then iCantidadClaves = .listOFT_CLAVES.Count
                    If .listOFT_LENDAT IsNot Nothing Then iCantidadLendat = .listOFT_LENDAT.Count
                    If .listOFT_LENDIA IsNot Nothing Then iCantidadLendia = .listOFT_LENDIA.Count
                    If .listOFT_LENGRA IsNot Nothing Then iCantidadLengra = .listOFT_LENGRA.Count
                    If .listOFT_LENSUP IsNot Nothing Then iCantidadLensup = .listOFT_LENSUP.Count
                    If .listOFT_LENTES IsNot Nothing Then iCantidadLentes = .listOFT_LENTES.Count
                    If .listOFT_LENTRA IsNot Nothing Then iCantidadLentra = .listOFT_LENTRA.Count
                    If .listOFT_SPLCAB IsNot Nothing Then iCantidadSplcab = .listOFT_SPLCAB.Count
                    If .listOFT_SPLDAT IsNot Nothing Then iCantidadSpldat = .listOFT_SPLDAT.Count
                    If .listOFT_TRACAB IsNot Nothing Then iCantidadTracab = .listOFT_TRACAB.Count
                    If .listOFT_VALFIJ IsNot Nothing Then iCantidadValfij = .listOFT_VALFIJ.Count

                    iCantidadTotal = iCantidadClaves + iCantidadLendat + iCantidadLendia + iCantidadLengra + iCantidadLensup + iCantidadLentes + iCantidadLentra _
                                   + iCantidadSplcab + iCantidadSpldat + iCantidadTracab + iCantidadValfij
                End With

                ' S'ha descargat la cabecera OK. Ara cal descarregar els item
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_cabecera_oferta_ok, "ServicioOferta.Actualizar3")


                ' The response dates are logged raw and parsed under the culture set above. Text
                ' that cannot be parsed throws into the Catch, which returns enumEXCEPCION and
                ' sets the shorter timer interval.
                If String.IsNullOrEmpty(cOfertaV.FECHA_NVA) = True Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA Nulo o vacio", "")
                Else
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA --> " & cOfertaV.FECHA_NVA & " [" & DateTime.Parse(cOfertaV.FECHA_NVA) & "]", "")
                End If

                If String.IsNullOrEmpty(cOfertaV.FECHA_OFT) = True Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT Nulo o vacio", "")
                Else
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT --> " & cOfertaV.FECHA_OFT & " [" & DateTime.Parse(cOfertaV.FECHA_OFT) & "]", "")
                End If

                If IsDate(DateTime.Parse(cOfertaV.FECHA_NVA)) = False Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog(" ***> FECHA_NVA" & Resources.Strings.es_anterior_a & " FECHA_OFT. " & Resources.Strings.no_se_actualiza_la_oferta, "ServicioOferta.Actualizar3")

                Else

                    ' The registration key and IP from the response are stored on cOferta before
                    ' any merge. The end notice later goes out only when both are non-empty.
                    cOferta.sClaveRegistroWS = cOfertaV.sClaveRegistroWS
                    cOferta.sIPWS = cOfertaV.sIPWS

                    ' Lists are appended, never replaced, so the target lists on cOferta must
                    ' exist and any entries already in them stay ahead of the new ones. Progress
                    ' example: with iCantidadTotal 2000, merging 1200 Lendia records gives 60,
                    ' shown after the descargando_oferta text with a percent sign. Math.Min keeps
                    ' the figure at most 100.
                    If iCantidadLendia > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendia: " & iCantidadLendia.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        iRegistros = 0


                        If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> " & iCantidadLendia.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                            cOferta.listOFT_LENDIA.AddRange(cOfertaV.listOFT_LENDIA)
                            iCantidadDescargada = iCantidadDescargada + iCantidadLendia
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenDia: " & cOferta.listOFT_LENDIA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                    End If

                    ' Lentra is merged the same way. Its closing log repeats the response count
                    ' rather than the size of cOferta's list.
                    If iCantidadLentra > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentra: " & iCantidadLentra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")

                        If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> " & iCantidadLentra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                            cOferta.listOFT_LENTRA.AddRange(cOfertaV.listOFT_LENTRA)
                            iCantidadDescargada = iCantidadDescargada + iCantidadLentra
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")

                        End If
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenTra: " & iCantidadLentra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                    End If

                    ' Lensup is merged next. A category with a zero count is bypassed entirely and
                    ' adds nothing to the progress.
                    If iCantidadLensup > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lensup: " & iCantidadLensup.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")

                        If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                            cOferta.listOFT_LENSUP.AddRange(cOfertaV.listOFT_LENSUP)

                            iCantidadDescargada = iCantidadDescargada + iCantidadLensup
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")

                        End If
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Downloaded " & iCantidadLensup.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                    End If

                    ' All eight remaining categories are logged together when any of them has
                    ' records. Inside this block only Claves, Lendat and Lengra are merged.
                    ' Lentes, Splcab, Spldat, Tracab and Valfij are merged after the block, each
                    ' on its own count.
                    If (iCantidadClaves + iCantidadLendat + iCantidadLengra + iCantidadLentes + iCantidadSplcab + iCantidadSpldat + iCantidadTracab + iCantidadValfij) > 0 And rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Claves: " & iCantidadClaves.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendat: " & iCantidadLendat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lengra: " & iCantidadLengra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentes: " & iCantidadLentes.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Splcab: " & iCantidadSplcab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Spldat: " & iCantidadSpldat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Tracab: " & iCantidadTracab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Valfij: " & iCantidadValfij.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")

                        If iCantidadClaves > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download Claves: " & iCantidadClaves.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                            cOferta.listOFT_CLAVES.AddRange(cOfertaV.listOFT_CLAVES)
                            iCantidadDescargada = iCantidadDescargada + iCantidadClaves
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If iCantidadLendat > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenDat: " & iCantidadLendat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                            cOferta.listOFT_LENDAT.AddRange(cOfertaV.listOFT_LENDAT)
                            iCantidadDescargada = iCantidadDescargada + iCantidadLendat
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If
                        If iCantidadLengra > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenGra: " & iCantidadLengra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                            cOferta.listOFT_LENGRA.AddRange(cOfertaV.listOFT_LENGRA)
                            iCantidadDescargada = iCantidadDescargada + iCantidadLengra
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If
                    End If

                    ' These last four merges are not gated on rResultadoWCF. They are still inside
                    ' the success branch of the single request, so that value is rwcfOK here.
                    If iCantidadLentes > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download Lentes: " & iCantidadLentes.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        cOferta.listOFT_LENTES.AddRange(cOfertaV.listOFT_LENTES)
                        iCantidadDescargada = iCantidadDescargada + iCantidadLentes
                        Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                    End If

                    If iCantidadSplcab > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download SplCab: " & iCantidadSplcab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        cOferta.listOFT_SPLCAB.AddRange(cOfertaV.listOFT_SPLCAB)
                        iCantidadDescargada = iCantidadDescargada + iCantidadSplcab
                        Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                    End If

                    If iCantidadSpldat > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download SplDat: " & iCantidadSpldat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        cOferta.listOFT_SPLDAT.AddRange(cOfertaV.listOFT_SPLDAT)
                        iCantidadDescargada = iCantidadDescargada + iCantidadSpldat
                        Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                    End If


                    If iCantidadTracab > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download TraCab: " & iCantidadTracab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        cOferta.listOFT_TRACAB.AddRange(cOfertaV.listOFT_TRACAB)
                        iCantidadDescargada = iCantidadDescargada + iCantidadTracab
                        Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                    End If

                    If iCantidadValfij > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download ValFij: " & iCantidadValfij.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar3")
                        cOferta.listOFT_VALFIJ.AddRange(cOfertaV.listOFT_VALFIJ)
                        iCantidadDescargada = iCantidadDescargada + iCantidadValfij
                        Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                    End If

                    ' At this point every list with records has been appended to cOferta, and
                    ' iCantidadDescargada equals iCantidadTotal.
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Downloads.", "ServicioOferta.Actualizar3")

                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("Fi càrrega fitxer oferta.v3", "")

                    sMensajePendiente = ""


                    sMensajePendiente &= Configuration.ConfigurationManager.AppSettings.Get("EnviarMensajesFinDescarga")

                    ' Any exception inside this block is logged and then passed over. rResultadoWCF
                    ' then keeps the value of the last call that completed, which can be the rwcfOK
                    ' of the main request.
                    Try

                        ' Calculem si cal enviar mensaje finalizacion descarga
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("Envío mensaje descarga finalizada ", "ServicioOferta.Actualizar3")

                        ' The proxy is installed again before each new client, in the same order
                        ' as at the start of the function.
                        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                        ' A separate header client sends the type "6" call. cOfertaCabecera takes
                        ' its header fields from cOferta, which now also holds the key and IP
                        ' copied from the response.
                        Dim oServicio1 As New Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOfertaClient
                        Dim cOfertaCabecera As New ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera
                        CopiarCabeceraOferta(cOferta, cOfertaCabecera)
                        cOfertaCabecera.TIPO_LLAMADA = "6"

                        Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio1)
                        oServicio1.Endpoint.Binding.SendTimeout = TimeSpan.FromMinutes(30)
                        oServicio1.Endpoint.Binding.CloseTimeout = TimeSpan.FromMinutes(30)

                        ' Allows up to ten attempts. Each failed attempt adds to iVeces and then
                        ' sleeps 60000 ms, so a service that keeps failing holds this thread for
                        ' about ten minutes before the loop exits with a non-OK result.
                        Dim iVeces As Integer = 0
                        Do
                            rResultadoWCF = oServicio1.Execute(cOfertaCabecera, sMsgError)

                            If rResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                iVeces = iVeces + 1
                                System.Threading.Thread.Sleep(60000)
                            End If

                        Loop Until iVeces >= 10 Or rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        oServicio1.Close()

                    Catch ex As Exception
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.Actualizar3")
                    End Try

                    ' The end notice goes out only after the type "6" call succeeded. Otherwise
                    ' rResultadoWCF keeps that failure and the function ends with enumERROR, even
                    ' though every list is already merged into cOferta.
                    If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("Envío mensaje download finalizado ", "ServicioOferta.Actualizar3")

                        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                        ' A new list client replaces oServicio, so an exception from here on makes
                        ' the outer Catch abort this client rather than the first one.
                        oServicio = New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient

                        Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)
                        Dim iVeces As Integer = 0
                        ' VB's string comparison with "" treats Nothing as empty, so a missing key
                        ' or IP means no notice is sent. rResultadoWCF then stays at the OK of the
                        ' type "6" call.
                        If cOferta.sClaveRegistroWS <> "" And cOferta.sIPWS <> "" Then


                            ' A fresh clsOferta carries only the customer, key, IP, priority flag
                            ' and FECHA_NVA. None of the merged lists are copied into it.
                            Dim cOfertaEnviarInfoFinDescarga As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                            cOfertaEnviarInfoFinDescarga.CLIENTE = cOferta.CLIENTE
                            cOfertaEnviarInfoFinDescarga.sClaveRegistroWS = cOferta.sClaveRegistroWS
                            cOfertaEnviarInfoFinDescarga.sIPWS = cOferta.sIPWS
                            cOfertaEnviarInfoFinDescarga.bDescargaEsPrioritaria = cOferta.bDescargaEsPrioritaria
                            ' The date comes from the response, parsed under the thread culture
                            ' set at the start of the function.
                            cOfertaEnviarInfoFinDescarga.FECHA_NVA = DateTime.Parse(cOfertaV.FECHA_NVA)

                            iVeces = 0
                            Do
                                ' Sent in mode "FIN_DESCARGA" with page 1, using the same
                                ' ten-attempt, one-minute retry loop.
                                rResultadoWCF = oServicio.getlistOferta("FIN_DESCARGA", 1, cOfertaEnviarInfoFinDescarga)

                                If rResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        End If

                        ' This client is closed whether or not the notice was sent.
                        oServicio.Close()

                    End If

                End If

                ' This text replaces the progress percentage whenever the single request
                ' succeeded, whatever happened with the two notices.
                Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = "Esperando respuesta del usuario para actualizar la oferta..."
            End If

            ' The result reflects the last service call made, which may be the single request, the
            ' type "6" call or the end notice. On success cOferta takes FECHA_NVA parsed under the
            ' thread culture and oRETURN from the response.
            If rResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_no_se_ha_podido_recuperar_oferta, "ServicioOferta.Actualizar3")
                oError = Modulos.Enumeraciones.eErrores.enumERROR
            Else
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_oferta_descargada_ok, "ServicioOferta.Actualizar3")
                cOferta.FECHA_NVA = DateTime.Parse(cOfertaV.FECHA_NVA)
                cOferta.oRETURN = cOfertaV.oRETURN
                oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumOK
            End If

            If rResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                ' The shared timer on ModelLocator gets 3600000 ms, one hour, after a success. Any
                ' other outcome, including the Catch, sets the shorter 780000 ms interval.
                Model.ModelLocator.GetInstance().tTimer.Interval = 3600000 'Timer 1 hora en milisegundos

            Else

                ' 13 minutos + 60 segundos de espera --> 780.000 milisegundos. Poner como parámetro.
                Model.ModelLocator.GetInstance().tTimer.Interval = 780000
            End If
        Catch ex As Exception

            ' A failure whose inner exception message contains "503" is logged as a busy or
            ' stopped server without the stack trace. Every other exception is logged in full. The
            ' progress line here has no Math.Min cap, and because the division is in Double, a
            ' zero total gives NaN text rather than an exception.
            oServicio.Abort()
            If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("503") Then

                Aplicacion.Modulos.LogAlroza.EscribirEventLog("Servidor ocupado o parado (503)", "ServicioOferta.Actualizar3")
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Format(iCantidadDescargada / CDbl(iCantidadTotal) * 100, Resources.Strings.descargando_oferta & " ## '%'"), "ServicioOferta.Actualizar3")

            Else

                Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.Actualizar3")
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Format(iCantidadDescargada / CDbl(iCantidadTotal) * 100, Resources.Strings.descargando_oferta & " ## '%'"), "ServicioOferta.Actualizar3")

            End If

            ' rResultadoWCF is not changed in this Catch. An exception after a successful call
            ' leaves it rwcfOK, so the function returns enumEXCEPCION but the Finally shows no
            ' message box.
            oError = Modulos.Enumeraciones.eErrores.enumEXCEPCION

            ' 13 minutos + 60 segundos de espera --> 780.000 milisegundos. Poner como parámetro.
            Model.ModelLocator.GetInstance().tTimer.Interval = 780000

        Finally
            ' Si la descarga ha fallado y es prioritaria se avisa al técnico.
            If rResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And cOferta.bDescargaEsPrioritaria Then MsgBox(Resources.Strings.descarga_oferta_fallo_1 & vbCr & vbCr & Resources.Strings.descarga_oferta_fallo_2)

        End Try

        oServicio = Nothing

        Return oError


    End Function

    ''' <summary>
    ''' Downloads the offer page by page. A type "5" header call returns per-category counts. Each
    ''' category is then requested through getlistOferta with its own fresh client and a page
    ''' number, every call retried up to ten times a minute apart. Records are appended to cOferta
    ''' and progress goes to ModelLocator. After the lists come the type "6" call and the
    ''' "FIN_DESCARGA" notice, as in Actualizar3. Each stage after Lendia is gated on oResultadoWCF,
    ''' so the first failing stage stops the rest.
    ''' </summary>
    Public Function Actualizar2(ByRef cOferta As ClassLibraryAlroza.EntidadesAlroza.clsOferta) As Aplicacion.Modulos.Enumeraciones.eErrores

        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)
        Dim oError As Aplicacion.Modulos.Enumeraciones.eErrores
        ' This header client is used for the type "5" call. The variable is reassigned later to a
        ' new client for the type "6" call.
        Dim oServicio As New Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOfertaClient
        Dim oResultadoWCF As Aplicacion.Modulos.Enumeraciones.eResultadoWCF
        Dim iCantidadTotal As Integer
        Dim iCantidadDescargada As Integer
        Dim sMsgError As String
        Dim iRegistros As Integer


        sMsgError = ""

        iCantidadTotal = 0
        iCantidadDescargada = 0
        ' Starts as rwcfKO so that an exception before the first call counts as a failure in the
        ' Finally check.
        oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfKO

        ' for date format problem
        System.Threading.Thread.CurrentThread.CurrentCulture = Model.ModelLocator.GetInstance.ci
        System.Threading.Thread.CurrentThread.CurrentUICulture = Model.ModelLocator.GetInstance.ci

        Try

            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)
            Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_actualizacion_oferta, "ServicioOferta.Actualizar2")

            Dim cOfertaCabecera As New ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera
            CopiarCabeceraOferta(cOferta, cOfertaCabecera)
            cOfertaCabecera.TIPO_LLAMADA = "5"

            ' The header call fills cOfertaCabecera with the counts and dates. The client is
            ' closed right after, and every list request uses its own client.
            oResultadoWCF = oServicio.Execute(cOfertaCabecera, sMsgError)

            oServicio.Close()

            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                ' This is the sum of the header counts used for the percentage. iClaves is not
                ' part of it, while the Claves step later adds its records to iCantidadDescargada,
                ' so the ratio can pass 100 and Math.Min holds the display at 100. Example: 1000
                ' Lendia and 500 Lentra give 1500, and after the first 1000 records the "##"
                ' format shows 67.
                iCantidadTotal = cOfertaCabecera.iLendat + cOfertaCabecera.iLendia + cOfertaCabecera.iLengra + cOfertaCabecera.iLensup + cOfertaCabecera.iLentes + cOfertaCabecera.iLentra _
                               + cOfertaCabecera.iSplcab + cOfertaCabecera.iSpldat + cOfertaCabecera.iTracab + cOfertaCabecera.iValfij

                ' S'ha descargat la cabecera OK. Ara cal descarregar els item
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_cabecera_oferta_ok, "ServicioOferta.Actualizar2")

                If String.IsNullOrEmpty(cOfertaCabecera.FECHA_NVA) = True Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA Nulo o vacio", "")
                Else
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_NVA --> " & cOfertaCabecera.FECHA_NVA & " [" & DateTime.Parse(cOfertaCabecera.FECHA_NVA) & "]", "")
                End If

                If String.IsNullOrEmpty(cOfertaCabecera.FECHA_OFT) = True Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT Nulo o vacio", "")
                Else
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog("VALOR DE FECHA_OFT --> " & cOfertaCabecera.FECHA_OFT & " [" & DateTime.Parse(cOfertaCabecera.FECHA_OFT) & "]", "")
                End If

                If IsDate(DateTime.Parse(cOfertaCabecera.FECHA_NVA)) = False Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog(" ***> FECHA_NVA" & Resources.Strings.es_anterior_a & " FECHA_OFT. " & Resources.Strings.no_se_actualiza_la_oferta, "ServicioOferta.Actualizar2")

                Else

                    ' FECHA_NVA_SAP is copied as soon as the header dates parse, before any list
                    ' is requested, so it is kept even if a later stage fails.
                    cOferta.FECHA_NVA_SAP = cOfertaCabecera.FECHA_NVA_SAP

                    ' This one retry counter is shared by every loop in this function and reset to
                    ' 0 before each one.
                    Dim iVeces As Integer = 0

                    ' Page numbers start at 1 and rise by one per outer pass. Each page gets a
                    ' fresh scratch clsOferta and a fresh client, which is closed after the page.
                    ' The loop stops once cOferta holds at least iLendia records or a page still
                    ' fails after its retries. Example: iLendia 2500 with pages of 1000 ends after
                    ' page 3.
                    If cOfertaCabecera.iLendia > 0 Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendia: " & cOfertaCabecera.iLendia.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Dim iContador As Integer = 0
                        Do
                            Dim cOfertaItem As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                            CopiarCabeceraOferta(cOferta, cOfertaItem)

                            Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                            Dim oServicioItem As New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient
                            ' The counter is incremented before the request, so the first request
                            ' asks for page 1.
                            iContador = iContador + 1
                            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicioItem)

                            iVeces = 0
                            Do
                                oResultadoWCF = oServicioItem.getlistOferta("LENDIA", iContador, cOfertaItem)

                                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                            oServicioItem.Close()

                            ' Count is read whatever the call's outcome, so the scratch object's
                            ' Lendia list must not be Nothing at this point.
                            iRegistros = cOfertaItem.listOFT_LENDIA.Count

                            ' A page that succeeds but is empty adds nothing, and the outer loop
                            ' moves on to the next page number. The key and IP from the latest
                            ' non-empty page overwrite cOferta's.
                            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And iRegistros > 0 Then
                                Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> " & iRegistros.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                                cOferta.listOFT_LENDIA.AddRange(cOfertaItem.listOFT_LENDIA)
                                iCantidadDescargada = iCantidadDescargada + iRegistros
                                Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")

                                cOferta.sClaveRegistroWS = cOfertaItem.sClaveRegistroWS
                                cOferta.sIPWS = cOfertaItem.sIPWS
                            End If

                        Loop Until cOferta.listOFT_LENDIA.Count >= cOfertaCabecera.iLendia _
                        Or oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenDia: " & cOferta.listOFT_LENDIA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                    End If

                    ' Lentra uses the same per-page loop and is entered only if Lendia ended well
                    ' or was never requested.
                    If cOfertaCabecera.iLentra > 0 And oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentra: " & cOfertaCabecera.iLentra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Dim iContador As Integer = 0

                        Do
                            Dim cOfertaItem As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                            CopiarCabeceraOferta(cOferta, cOfertaItem)

                            Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                            Dim oServicioItem As New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient

                            iContador = iContador + 1
                            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicioItem)

                            iVeces = 0

                            Do
                                oResultadoWCF = oServicioItem.getlistOferta("LENTRA", iContador, cOfertaItem)

                                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                            ' Here the count is read before the client is closed. The merge below
                            ' still needs both a good result and at least one record.
                            iRegistros = cOfertaItem.listOFT_LENTRA.Count

                            oServicioItem.Close()
                            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And iRegistros > 0 Then
                                Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> " & iRegistros.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                                cOferta.listOFT_LENTRA.AddRange(cOfertaItem.listOFT_LENTRA)
                                iCantidadDescargada = iCantidadDescargada + iRegistros
                                Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")

                                cOferta.sClaveRegistroWS = cOfertaItem.sClaveRegistroWS
                                cOferta.sIPWS = cOfertaItem.sIPWS

                            End If

                        Loop Until cOferta.listOFT_LENTRA.Count >= cOfertaCabecera.iLentra _
                        Or oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenTra: " & cOferta.listOFT_LENTRA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                    End If

                    ' Lensup is one request with page 0 and no page loop. Its records are appended
                    ' once, however many the header announced.
                    If cOfertaCabecera.iLensup > 0 And oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lensup: " & cOfertaCabecera.iLensup.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")

                        Dim cOfertaItem As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                        CopiarCabeceraOferta(cOferta, cOfertaItem)

                        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                        Dim oServicioItem As New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient
                        Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicioItem)
                        iVeces = 0
                        Do
                            oResultadoWCF = oServicioItem.getlistOferta("LENSUP", 0, cOfertaItem)

                            If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                iVeces = iVeces + 1
                                System.Threading.Thread.Sleep(60000)
                            End If

                        Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        oServicioItem.Close()

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem.listOFT_LENSUP.Count > 0 Then
                            cOferta.listOFT_LENSUP.AddRange(cOfertaItem.listOFT_LENSUP)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem.listOFT_LENSUP.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                            cOferta.sClaveRegistroWS = cOfertaItem.sClaveRegistroWS
                            cOferta.sIPWS = cOfertaItem.sIPWS
                        End If

                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Downloaded " & cOferta.listOFT_LENSUP.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                    End If

                    ' Claves, Lendat, Lengra, Lentes, Splcab, Spldat, Tracab and Valfij come from
                    ' one or two combined requests. This block also holds the type "6" call and
                    ' the end notice, so both are sent only when at least one of these eight
                    ' counts is positive and the earlier stages succeeded.
                    If (cOfertaCabecera.iClaves + cOfertaCabecera.iLendat + cOfertaCabecera.iLengra + cOfertaCabecera.iLentes + cOfertaCabecera.iSplcab + cOfertaCabecera.iSpldat + cOfertaCabecera.iTracab + cOfertaCabecera.iValfij) > 0 And oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Claves: " & cOfertaCabecera.iClaves.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lendat: " & cOfertaCabecera.iLendat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lengra: " & cOfertaCabecera.iLengra.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Lentes: " & cOfertaCabecera.iLentes.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Splcab: " & cOfertaCabecera.iSplcab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Spldat: " & cOfertaCabecera.iSpldat.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Tracab: " & cOfertaCabecera.iTracab.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> Download Valfij: " & cOfertaCabecera.iValfij.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")

                        ' cOfertaItem1 carries the request that returns every category in this
                        ' block except, when LenGraATramos is 1, Lengra. cOfertaItem2 is filled
                        ' only in that case.
                        Dim cOfertaItem1 As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                        Dim cOfertaItem2 As New ClassLibraryAlroza.EntidadesAlroza.clsOferta

                        CopiarCabeceraOferta(cOferta, cOfertaItem1)

                        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                        Dim oServicioItem As New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient
                        Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicioItem)

                        ' When the LenGraATramos setting equals 1, page 1 is requested into
                        ' cOfertaItem1 and, only if that succeeds, page 2 into cOfertaItem2. Both
                        ' requests go over the same client. Any other value sends a single request
                        ' with page 3 into cOfertaItem1. All three use the same mode string.
                        If System.Configuration.ConfigurationManager.AppSettings("LenGraATramos") = 1 Then
                            ' Cas LenGra a Trams.

                            ' Demanem nomes les dades de LenCab
                            iVeces = 0
                            Do
                                oResultadoWCF = oServicioItem.getlistOferta("XXXXXX", 1, cOfertaItem1)

                                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                                ' Posem el LenGra amb els seus registres
                                CopiarCabeceraOferta(cOferta, cOfertaItem2)

                                iVeces = 0
                                Do
                                    oResultadoWCF = oServicioItem.getlistOferta("XXXXXX", 2, cOfertaItem2)

                                    If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                        iVeces = iVeces + 1
                                        System.Threading.Thread.Sleep(60000)
                                    End If

                                Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK
                            End If

                        Else
                            iVeces = 0
                            Do
                                oResultadoWCF = oServicioItem.getlistOferta("XXXXXX", 3, cOfertaItem1)

                                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                        End If

                        ' The key and IP are taken from cOfertaItem1 in both cases, and only when
                        ' the last request of this stage succeeded.
                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                            cOferta.sClaveRegistroWS = cOfertaItem1.sClaveRegistroWS
                            cOferta.sIPWS = cOfertaItem1.sIPWS
                        End If

                        oServicioItem.Close()

                        ' VB's And evaluates both sides, so each Count below is read even after a
                        ' failed request. The lists on cOfertaItem1 must therefore exist whatever
                        ' the outcome.
                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_CLAVES.Count > 0 Then

                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download Claves: " & cOfertaItem1.listOFT_CLAVES.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_CLAVES.AddRange(cOfertaItem1.listOFT_CLAVES)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_CLAVES.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_LENDAT.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenDat: " & cOfertaItem1.listOFT_LENDAT.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_LENDAT.AddRange(cOfertaItem1.listOFT_LENDAT)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_LENDAT.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        ' The setting is read again to choose where Lengra comes from:
                        ' cOfertaItem2 when it equals 1, otherwise cOfertaItem1. A failed page-2
                        ' request leaves oResultadoWCF not OK, so none of the merges in this block
                        ' run, including those from page 1.
                        If System.Configuration.ConfigurationManager.AppSettings("LenGraATramos") = 1 Then
                            ' Cas LenGra a Trams.
                            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem2.listOFT_LENGRA.Count > 0 Then
                                Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenGra: " & cOfertaItem2.listOFT_LENGRA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                                cOferta.listOFT_LENGRA.AddRange(cOfertaItem2.listOFT_LENGRA)
                                iCantidadDescargada = iCantidadDescargada + cOfertaItem2.listOFT_LENGRA.Count
                                Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                            End If
                        Else
                            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_LENGRA.Count > 0 Then
                                Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download LenGra: " & cOfertaItem1.listOFT_LENGRA.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                                cOferta.listOFT_LENGRA.AddRange(cOfertaItem1.listOFT_LENGRA)
                                iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_LENGRA.Count
                                Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                            End If
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                    And cOfertaItem1.listOFT_LENTES.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download Lentes: " & cOfertaItem1.listOFT_LENTES.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_LENTES.AddRange(cOfertaItem1.listOFT_LENTES)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_LENTES.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_SPLCAB.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download SplCab: " & cOfertaItem1.listOFT_SPLCAB.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_SPLCAB.AddRange(cOfertaItem1.listOFT_SPLCAB)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_SPLCAB.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_SPLDAT.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download SplDat: " & cOfertaItem1.listOFT_SPLDAT.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_SPLDAT.AddRange(cOfertaItem1.listOFT_SPLDAT)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_SPLDAT.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                            And cOfertaItem1.listOFT_TRACAB.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download TraCab: " & cOfertaItem1.listOFT_TRACAB.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_TRACAB.AddRange(cOfertaItem1.listOFT_TRACAB)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_TRACAB.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK _
                        And cOfertaItem1.listOFT_VALFIJ.Count > 0 Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Download ValFij: " & cOfertaItem1.listOFT_VALFIJ.Count.ToString & " " & Resources.Strings.registros, "ServicioOferta.Actualizar2")
                            cOferta.listOFT_VALFIJ.AddRange(cOfertaItem1.listOFT_VALFIJ)
                            iCantidadDescargada = iCantidadDescargada + cOfertaItem1.listOFT_VALFIJ.Count
                            Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = Format(Math.Min((iCantidadDescargada / CDbl(iCantidadTotal) * 100), 100), Resources.Strings.descargando_oferta & " ## '%'")
                        End If

                        ' At this point every merged list has been counted into
                        ' iCantidadDescargada, and the scratch items are no longer read.
                        Aplicacion.Modulos.LogAlroza.EscribirEventLog("***> End Downloads.", "ServicioOferta.Actualizar2")

                        ' Any exception inside this block is logged and then passed over.
                        ' oResultadoWCF then keeps the value of the last call that completed,
                        ' which can be the rwcfOK of the list downloads.
                        Try

                            ' Calculem si cal enviar mensaje finalizacion descarga
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Envío mensaje descarga finalizada ", "ServicioOferta.Actualizar2")

                            Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                            ' oServicio now holds a new header client, so the outer Catch's Abort
                            ' acts on this one from here on.
                            oServicio = New Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOfertaClient

                            ' The copy writes cOferta's header fields over the ones the type "5"
                            ' call returned. Unless the type "6" call changes them, the later
                            ' FIN_DESCARGA request and the final FECHA_NVA assignment read
                            ' cOferta's value from here.
                            CopiarCabeceraOferta(cOferta, cOfertaCabecera)
                            cOfertaCabecera.TIPO_LLAMADA = "6"

                            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)

                            iVeces = 0
                            Do
                                ' The result of this call, after up to ten one-minute retries,
                                ' replaces oResultadoWCF and decides whether the end notice is
                                ' sent.
                                oResultadoWCF = oServicio.Execute(cOfertaCabecera, sMsgError)

                                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                    iVeces = iVeces + 1
                                    System.Threading.Thread.Sleep(60000)
                                End If

                            Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                            oServicio.Close()

                        Catch ex As Exception
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.Actualizar2")
                        End Try

                        If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Envío mensaje download finalizado ", "ServicioOferta.Actualizar2")

                            Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

                            oServicioItem = New Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOfertaClient

                            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicioItem)

                            ' A Nothing key or IP counts as empty in this comparison, so no notice
                            ' is sent and oResultadoWCF keeps the type "6" result.
                            If cOferta.sClaveRegistroWS <> "" And cOferta.sIPWS <> "" Then


                                Dim cOfertaEnviarInfoFinDescarga As New ClassLibraryAlroza.EntidadesAlroza.clsOferta
                                cOfertaEnviarInfoFinDescarga.CLIENTE = cOferta.CLIENTE
                                cOfertaEnviarInfoFinDescarga.sClaveRegistroWS = cOferta.sClaveRegistroWS
                                cOfertaEnviarInfoFinDescarga.sIPWS = cOferta.sIPWS
                                cOfertaEnviarInfoFinDescarga.bDescargaEsPrioritaria = cOferta.bDescargaEsPrioritaria
                                ' Unlike Actualizar3, the date is passed through as stored on
                                ' cOfertaCabecera, without parsing.
                                cOfertaEnviarInfoFinDescarga.FECHA_NVA = cOfertaCabecera.FECHA_NVA

                                iVeces = 0
                                Do
                                    oResultadoWCF = oServicioItem.getlistOferta("FIN_DESCARGA", 1, cOfertaEnviarInfoFinDescarga)

                                    If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                                        iVeces = iVeces + 1
                                        System.Threading.Thread.Sleep(60000)
                                    End If

                                Loop Until iVeces >= 10 Or oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK

                            End If

                            ' The list client is closed whether or not the notice was sent.
                            oServicioItem.Close()

                        End If

                    End If

                    ' Shown once the header dates parse, whether or not the list stages succeeded.
                    Aplicacion.Model.ModelLocator.GetInstance().sMuestraAvisoCargandoOferta = "Esperando respuesta del usuario para actualizar la oferta..."
                End If

                ' This check sits inside the success branch of the header call. On success cOferta
                ' takes FECHA_NVA and oRETURN from cOfertaCabecera.
                If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_no_se_ha_podido_recuperar_oferta, "ServicioOferta.Actualizar2")
                    oError = Modulos.Enumeraciones.eErrores.enumERROR

                Else
                    Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.infolog_oferta_descargada_ok, "ServicioOferta.Actualizar2")
                    cOferta.FECHA_NVA = cOfertaCabecera.FECHA_NVA
                    cOferta.oRETURN = cOfertaCabecera.oRETURN
                    oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumOK
                End If

            End If

            If oResultadoWCF = Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then

                ' As in Actualizar3, success sets an hourly interval on the shared timer, and
                ' every other outcome, including the Catch, sets 780000 ms.
                Model.ModelLocator.GetInstance().tTimer.Interval = 3600000 'Timer 1 hora en milisegundos

            Else

                ' 13 minutos + 60 segundos de espera --> 780.000 milisegundos. Poner como parámetro.
                Model.ModelLocator.GetInstance().tTimer.Interval = 780000
            End If
        Catch ex As Exception

            ' This aborts whichever header client oServicio holds at the time, then logs the same
            ' way as Actualizar3: a short line for a "503" inner message, the full exception
            ' otherwise, and an uncapped percentage.
            oServicio.Abort()
            If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("503") Then

                Aplicacion.Modulos.LogAlroza.EscribirEventLog("Servidor ocupado o parado (503)", "ServicioOferta.Actualizar2")
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Format(iCantidadDescargada / CDbl(iCantidadTotal) * 100, Resources.Strings.descargando_oferta & " ## '%'"), "ServicioOferta.Actualizar2")

            Else

                Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.Actualizar2")
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Format(iCantidadDescargada / CDbl(iCantidadTotal) * 100, Resources.Strings.descargando_oferta & " ## '%'"), "ServicioOferta.Actualizar2")

            End If

            oError = Modulos.Enumeraciones.eErrores.enumEXCEPCION

            ' 13 minutos + 60 segundos de espera --> 780.000 milisegundos. Poner como parámetro.
            Model.ModelLocator.GetInstance().tTimer.Interval = 780000

        Finally
            ' Si la descarga ha fallado y es prioritaria se avisa al técnico.
            If oResultadoWCF <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK And cOferta.bDescargaEsPrioritaria Then MsgBox(Resources.Strings.descarga_oferta_fallo_1 & vbCr & vbCr & Resources.Strings.descarga_oferta_fallo_2)

        End Try

        oServicio = Nothing

        Return oError


    End Function


    ''' <summary>
    ''' cDes is typed Object, so every assignment is resolved by late binding at run time. The same
    ''' routine therefore serves clsOfertaCabecera and clsOferta, but a destination lacking any of
    ''' these eleven members fails at run time on that line. Only header fields are copied; the
    ''' download lists are left alone.
    ''' </summary>
    Private Sub CopiarCabeceraOferta(ByRef cOri As ClassLibraryAlroza.EntidadesAlroza.clsOferta, ByRef cDes As Object)

        cDes.CANAL_DIST = cOri.CANAL_DIST
        cDes.CLIENTE = cOri.CLIENTE
        cDes.FECHA_NVA = cOri.FECHA_NVA
        cDes.FECHA_OFT = cOri.FECHA_OFT
        cDes.ORG_VENTA = cOri.ORG_VENTA
        cDes.SECTOR = cOri.SECTOR
        cDes.TIPO_MONTURA = cOri.TIPO_MONTURA
        cDes.bDescargaEsPrioritaria = cOri.bDescargaEsPrioritaria
        cDes.sIPWS = cOri.sIPWS
        cDes.sClaveRegistroWS = cOri.sClaveRegistroWS
        cDes.FECHA_NVA_SAP = cOri.FECHA_NVA_SAP

    End Sub

    ''' <summary>
    ''' Descarga las monturas del cliente 
    ''' </summary>
    Public Function RecuperarMonturas(ByRef cMonturas As ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista) As Aplicacion.Modulos.Enumeraciones.eErrores

        ' A single Execute call fills cMonturas, which is passed by reference, and the client is
        ' closed straight away. The outcome maps to enumOK, enumERROR or enumEXCEPCION. On a
        ' failed result only the resource message is logged, not the text returned in sMsgError.
        Aplicacion.Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim oError As Aplicacion.Modulos.Enumeraciones.eErrores
        Dim oServicio As New Aplicacion.ServRefRecuperarMonturas.IwcfRecuperarMonturasClient
        Dim sMsgError As String
        Dim rResultado As Aplicacion.Modulos.Enumeraciones.eResultadoWCF

        sMsgError = ""

        Try
            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Empieza la descarga de Monturas ", "ServicioOferta.RecuperarMonturas")
            Aplicacion.Modulos.Utilidades.ConfiguracionServicio(oServicio)
            rResultado = oServicio.Execute(cMonturas, sMsgError)
            oServicio.Close()

            If rResultado <> Aplicacion.Modulos.Enumeraciones.eResultadoWCF.rwcfOK Then
                Aplicacion.Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_recuperando_monturas, "ServicioOferta.Actualizar")
                oError = Modulos.Enumeraciones.eErrores.enumERROR
            Else
                oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumOK
            End If

            Aplicacion.Modulos.LogAlroza.EscribirEventLog("Acabada la descarga de Monturas ", "ServicioOferta.RecuperarMonturas")

        Catch ex As Exception
            ' Abort replaces Close on the exception path, as in the other functions, and the
            ' exception text is logged under this function's name.
            oServicio.Abort()
            Aplicacion.Modulos.LogAlroza.EscribirEventLog(ex.ToString, "ServicioOferta.RecuperarMonturas")
            oError = Aplicacion.Modulos.Enumeraciones.eErrores.enumEXCEPCION
        End Try

        oServicio = Nothing

        Return oError

    End Function


End Module
End Namespace
