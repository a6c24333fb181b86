' Wraps three operations of a remote promotions service and reshapes their results for the caller.
' Each public entry point delegates to a private worker. The worker sets up the proxy, creates and
' configures a service client, calls one operation, turns the returned arrays into lists,
' post-processes them, closes the client and maps the service result to an eErrores value. Inside
' the worker's Try block, exceptions abort the client and are reported as enumEXCEPCION instead of
' being thrown. Post-processing filters promotions by state and date, fills a lookup name on
' product rows from a local list, and groups prize rows per order while building lens descriptions
' for each eye.
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace Servicios
Module ServicioInfoBonos

    ''' <summary>
    ''' Obtained once, when the module is first used, and shared by every call; the workers only
    ''' read its Lenguaje value.
    ''' </summary>
    Dim modelo As Model.ModelLocator = Model.ModelLocator.GetInstance

    ''' <summary>
    ''' The worker handles its own exceptions inside its Try block, so this catch only sees failures
    ''' outside it, such as creating the service client, which are logged and raised again.
    ''' </summary>
    Public Function ObtenerListaPromos(ByRef oClaseBAPI As List(Of clsZUNL_PROM_PROMO), clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As eErrores
        Try
            Return ObtenerListaDePromos(oClaseBAPI, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.ObtenerListaPromos")
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Fills the caller's list in place rather than replacing it. ExportReturnMessage is passed
    ''' straight to the service, which may set it. On an exception partway through the filtering
    ''' loop, the list can be left partly filled.
    ''' </summary>
    Private Function ObtenerListaDePromos(ByRef oListaPromos As List(Of clsZUNL_PROM_PROMO), clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As eErrores
        Dim eResultado As Enumeraciones.eErrores
        ' A failure to set up the proxy is ignored, so the service call is still attempted.
        Try
            Utilidades.InstalaProxy(False)
        Catch ex As Exception

        End Try
        ' Created outside the Try block, so a failure here is not turned into enumEXCEPCION but
        ' reaches the public wrapper.
        Dim svComercial As New ServRefInfoBonos.IwcfInfoBonosClient
        Dim sDato As String = ""
        Dim sCadena As String = ""
        Try
            LogAlroza.EscribirEventLog("Empieza la busqueda de lista de promociones", "ServicioInfoBonos.ObtenerListaDePromos")
            Utilidades.ConfiguracionServicio(svComercial)

            oListaPromos.Clear

            Dim sLenguaje As String = modelo.Lenguaje

            Dim oClaseC() As ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO = Nothing

            ' The service fills oClaseC by reference; if it comes back Nothing the loop below
            ' simply sees an empty list.
            Dim rErr As Enumeraciones.eResultadoWCF = svComercial.ExecuteObtenerListaPromos(oClaseC, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
            Dim oLPromosRes As New List(Of clsZUNL_PROM_PROMO)
            If oClaseC IsNot Nothing Then oLPromosRes = oClaseC.ToList

            oListaPromos.Clear
            ' A promotion is kept only when ESTADO is "V" and the current moment lies in its
            ' window. For example, FECHA_INI yesterday and FECHA_FIN today is kept, but FECHA_FIN
            ' yesterday is dropped.
            For Each oPromo As clsZUNL_PROM_PROMO In oLPromosRes
                If  oPromo.ESTADO <> "V" Then
                  Continue For
                End If
                ' The date window is inclusive at both ends: it starts at FECHA_INI and the
                ' promotion still holds on the whole day of FECHA_FIN, which has no time part.
                If Now < oPromo.FECHA_INI Then
                  Continue For
                End If
                If Today > oPromo.FECHA_FIN Then
                  Continue For
                End If
                oListaPromos.Add(oPromo)
            Next
            ' The filtered promotions stay in the caller's list even when the service result is
            ' not OK, so callers should check the returned code before trusting the list.
            svComercial.Close()

            If rErr <> Enumeraciones.eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioInfoBonos.ObtenerListaDePromos")
                eResultado = Enumeraciones.eErrores.enumERROR
            Else
                eResultado = Enumeraciones.eErrores.enumOK
            End If
            LogAlroza.EscribirEventLog("Acabada la busqueda de lista de promociones", "ServicioInfoBonos.ObtenerListaDePromos")
        Catch ex As Exception
            ' Abort rather than Close, because a client left faulted by an exception cannot be
            ' closed in the normal way.
            svComercial.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.ObtenerListaDePromos")
            eResultado = Enumeraciones.eErrores.enumEXCEPCION
        End Try
        svComercial = Nothing
        Return eResultado
    End Function

    ''' <summary>
    ''' The worker's eErrores result is returned as its numeric value because this signature
    ''' declares Integer.
    ''' </summary>
    Public Function executeObtenerDetallePromos(ByRef oClaseBAPI As clsZUNL_PROM_PROMO, ByRef DatosGeneradores As List(Of clsZES_PROM_PROD), ByRef DatosPremios As List(Of clsZES_PROM_PROD), Promo As String, clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As Integer
        Try
            Return ObtenerDetallePromos(oClaseBAPI, DatosGeneradores, DatosPremios, Promo, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.executeObtenerDetallePromos")
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' oClaseBAPI is replaced with a fresh instance and then filled by the service. The two product
    ''' lists are appended to, not cleared, so callers must pass empty lists to avoid mixing old
    ''' rows. If either list is Nothing, AddRange throws, and the result is enumEXCEPCION.
    ''' </summary>
    Private Function ObtenerDetallePromos(ByRef oClaseBAPI As clsZUNL_PROM_PROMO, ByRef DatosGeneradores As List(Of clsZES_PROM_PROD), ByRef DatosPremios As List(Of clsZES_PROM_PROD), Promo As String, clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As Integer
        Dim eResultado As Enumeraciones.eErrores
        Try
            Utilidades.InstalaProxy(False)
        Catch ex As Exception

        End Try
        Dim svComercial As New ServRefInfoBonos.IwcfInfoBonosClient
        Dim sDato As String = ""
        Dim sCadena As String = ""
        Try
            LogAlroza.EscribirEventLog("Empieza la busqueda de detalle de promociones", "ServicioInfoBonos.ObtenerDetallePromos")
            Utilidades.ConfiguracionServicio(svComercial)
            oClaseBAPI = New clsZUNL_PROM_PROMO
            Dim sLenguaje As String = modelo.Lenguaje

            Dim oClaseGeneradores() As ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD = Nothing
            Dim oClasePremios() As ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD = Nothing

            Dim rErr As Enumeraciones.eResultadoWCF = svComercial.ExecuteObtenerDetallePromosNew(oClaseBAPI, oClaseGeneradores, oClasePremios, Promo, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
            Dim oLGeneradores As New List(Of clsZES_PROM_PROD)
            If oClaseGeneradores IsNot Nothing Then oLGeneradores = oClaseGeneradores.ToList
            Dim oLPremios As New List(Of clsZES_PROM_PROD)
            If oClasePremios IsNot Nothing Then oLPremios = oClasePremios.ToList
            ' The lookup list is read from the local DAO only when at least one product list has
            ' rows, so an empty answer makes no local query.
            If (Not (oLGeneradores Is Nothing OrElse oLGeneradores.Count <= 0)) Or (Not (oLPremios Is Nothing OrElse oLPremios.Count <= 0)) Then
                Dim oListJer As New List(Of ValuePair)
                oListJer = DAO.OfertaDAO.getLista_Jerga_Codlen()

                If Not (oLGeneradores Is Nothing OrElse oLGeneradores.Count <= 0) Then
                    For Each oGen As clsZES_PROM_PROD In oLGeneradores
                        ' Linear search where the first entry whose id equals COD_LEN wins. With
                        ' no match, JERGA_EDI keeps whatever value the service returned.
                        For Each oJerga As ValuePair In oListJer
                            If oGen.COD_LEN = oJerga.id Then
                                oGen.JERGA_EDI = oJerga.name
                                Exit For
                            End If
                        Next
                    Next
                End If

                If Not (oLPremios Is Nothing OrElse oLPremios.Count <= 0) Then
                    For Each oPrem As clsZES_PROM_PROD In oLPremios
                        For Each oJerga As ValuePair In oListJer
                            If oPrem.COD_LEN = oJerga.id Then
                                oPrem.JERGA_EDI = oJerga.name
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If

            ' Rows are handed back even when the service result is not OK.
            DatosGeneradores.AddRange(oLGeneradores)
            DatosPremios.AddRange(oLPremios)

            svComercial.Close()

            If rErr <> Enumeraciones.eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioInfoBonos.ObtenerDetallePromos")
                eResultado = Enumeraciones.eErrores.enumERROR
            Else
                eResultado = Enumeraciones.eErrores.enumOK
            End If
            LogAlroza.EscribirEventLog("Acabada la busqueda de detalle promos", "ServicioInfoBonos.ObtenerDetallePromos")
        Catch ex As Exception
            svComercial.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.ObtenerDetallePromos")
            eResultado = Enumeraciones.eErrores.enumEXCEPCION
        End Try
        svComercial = Nothing
        Return eResultado
    End Function

    ''' <summary>
    ''' The list is replaced before the call, so whatever the caller passed is discarded.
    ''' </summary>
    Public Function executeObtenerPromosPremios(ByRef oClaseBAPI As List(Of clsZES_PROM_PREMIOS), clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As Integer
        Try
            oClaseBAPI = New List(Of clsZES_PROM_PREMIOS)
            Return ObtenerPromosPremios(oClaseBAPI, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.executeObtenerPromosPremios")
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one row per PEDIDO_GEN, with numPremios counting that order's prize rows, and with
    ''' lens descriptions filled for both eyes.
    ''' </summary>
    Private Function ObtenerPromosPremios(ByRef oClaseBAPI As List(Of clsZES_PROM_PREMIOS), clienteSAP As String, organizacion As String, Canal As String, sector As String, ByRef ExportReturnMessage As String) As Integer
        Dim eResultado As Enumeraciones.eErrores
        Try
            Utilidades.InstalaProxy(False)
        Catch ex As Exception

        End Try
        Dim svComercial As New ServRefInfoBonos.IwcfInfoBonosClient
        Dim sDato As String = ""
        Dim sCadena As String = ""
        Try
            LogAlroza.EscribirEventLog("Empieza la busqueda de premios en promociones", "ServicioInfoBonos.ObtenerPromosPremios")
            Utilidades.ConfiguracionServicio(svComercial)
            oClaseBAPI = New List(Of clsZES_PROM_PREMIOS)
            Dim sLenguaje As String = modelo.Lenguaje

            Dim oClasePromosPremios() As ClassLibraryAlroza.Estructuras.clsZES_PROM_PREMIOS = Nothing

            Dim rErr As Enumeraciones.eResultadoWCF = svComercial.ExecuteObtenerPromosPremios(oClasePromosPremios, clienteSAP, organizacion, Canal, sector, ExportReturnMessage)
            If oClasePromosPremios IsNot Nothing Then oClaseBAPI = oClasePromosPremios.ToList

            If oClaseBAPI IsNot Nothing AndAlso oClaseBAPI.Count > 0 Then
                ' Sorting puts rows with equal PEDIDO_GEN next to each other, which the single
                ' pass below needs. List.Sort is not stable, so which row of a group survives does
                ' not follow the service's order.
                oClaseBAPI.Sort(Function(x, y) x.PEDIDO_GEN.CompareTo(y.PEDIDO_GEN))
                Dim listaPromos As New List(Of clsZES_PROM_PREMIOS)
                Dim sPedido As String = ""
                Dim ofertaPromo As clsZES_PROM_PREMIOS
                ' Single pass over runs of equal orders: the first row of each run is kept and its
                ' numPremios counts the run. For example, sorted orders A, A, B give two rows: A
                ' with 2 and B with 1.
                sPedido = oClaseBAPI.Item(0).PEDIDO_GEN
                oClaseBAPI.Item(0).numPremios = 1
                ofertaPromo = oClaseBAPI.Item(0)
                For i As Integer = 1 To oClaseBAPI.Count - 1
                    If oClaseBAPI.Item(i).PEDIDO_GEN = sPedido Then
                        ofertaPromo.numPremios = ofertaPromo.numPremios + 1
                    Else
                        sPedido = oClaseBAPI.Item(i).PEDIDO_GEN
                        oClaseBAPI.Item(i).numPremios = 1
                        listaPromos.Add(ofertaPromo)
                        ofertaPromo = oClaseBAPI.Item(i)
                        ofertaPromo.numPremios = 1
                    End If
                Next
                ' The last run is only added here, because inside the loop a group is stored only
                ' when the next order begins.
                listaPromos.Add(ofertaPromo)
                oClaseBAPI = listaPromos
            End If
            Dim sTexto As String = ""
            ' Descriptions are built on the grouped rows only; with no rows from the service the
            ' loop does nothing.
            For Each oClientePromo As clsZES_PROM_PREMIOS In oClaseBAPI
                ' Sphere is included whenever it has text, but cylinder only when its numeric
                ' value is not zero. Prefixing "0" makes Val of an empty string 0, so "" and
                ' "0.00" are left out while "1.25" becomes the sign plus "1.25". The axis gets a
                ' degree mark, and the last argument names the right eye.
                sTexto = FormateaLente(oClientePromo.ZJER_EDI_OD, IIf(oClientePromo.Z_ESFERA_OD <> "", oClientePromo.Z_SIGNO_ES_OD & oClientePromo.Z_ESFERA_OD, ""), IIf(Val("0" & oClientePromo.Z_CILINDRO_OD) <> 0, oClientePromo.Z_SIGNO_CL_OD & oClientePromo.Z_CILINDRO_OD, ""), IIf(oClientePromo.ZEJE_OD <> "", oClientePromo.ZEJE_OD & "º", ""), IIf(oClientePromo.ZADICION_OD <> "", oClientePromo.ZADICION_OD, ""), "D")
                oClientePromo.DESCRIPCION_LENTE_OD = sTexto
                ' The same rules for the left eye, using the OI fields.
                sTexto = FormateaLente(oClientePromo.ZJER_EDI_OI, IIf(oClientePromo.Z_ESFERA_OI <> "", oClientePromo.Z_SIGNO_ES_OI & oClientePromo.Z_ESFERA_OI, ""), IIf(Val("0" & oClientePromo.Z_CILINDRO_OI) <> 0, oClientePromo.Z_SIGNO_CL_OI & oClientePromo.Z_CILINDRO_OI, ""), IIf(oClientePromo.ZEJE_OI <> "", oClientePromo.ZEJE_OI & "º", ""), IIf(oClientePromo.ZADICION_OI <> "", oClientePromo.ZADICION_OI, ""), "I")
                oClientePromo.DESCRIPCION_LENTE_OI = sTexto
            Next

            ' Like the other workers, the client is closed before the result code is checked, so
            ' the descriptions are built even for a non-OK result.
            svComercial.Close()

            If rErr <> Enumeraciones.eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioInfoBonos.ObtenerPromosPremios")
                eResultado = Enumeraciones.eErrores.enumERROR
            Else
                eResultado = Enumeraciones.eErrores.enumOK
            End If
            LogAlroza.EscribirEventLog("Acabada la busqueda de promos premios", "ServicioInfoBonos.ObtenerPromosPremios")
        Catch ex As Exception
            svComercial.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioInfoBonos.ObtenerPromosPremios")
            eResultado = Enumeraciones.eErrores.enumEXCEPCION
        End Try
        svComercial = Nothing
        Return eResultado
    End Function

    ''' <summary>
    ''' Formatea el campo DESCRIPCION_LENTE_OD o DESCRIPCION_LENTE_OI juntando el texto con los diferentes parámetros.
    ''' El primer campo siempre debe ser la jerga.
    ''' </summary>
    ''' <param name="sOjo">Tiene que ser la inicial mayúscula del lado del ojo al que se pasa el texto: D o I</param>
    Private Function FormateaLente(sJerga As String, sEsfera As String, sCilindro As String, sEje As String, sAdicion As String, sOjo As String) As String
        ' The text starts from the name found for the code, and each non-empty part is appended
        ' after a space, the addition with an "a" prefix. For example, name N, sphere "+2.00", no
        ' cylinder, axis "90º" and addition "1.50" give "N +2.00 90º a1.50".
        Dim sTexto As String = ""
        Try
            't Obtenemos el descriptivo de la jerga
            sTexto = DAO.OfertaDAO.getLenteNameByJer(sJerga)

            't La esfera, si la hay...
            If Not String.IsNullOrEmpty(sEsfera) Then
                sTexto = sTexto & " " & sEsfera
            End If

            't El cilindro, si lo hay...
            If Not String.IsNullOrEmpty(sCilindro) Then
                sTexto = sTexto & " " & sCilindro
            End If

            't El eje, si lo hay...
            If Not String.IsNullOrEmpty(sEje) Then
                sTexto = sTexto & " " & sEje
            End If

            't El adicion, si lo hay...
            If Not String.IsNullOrEmpty(sAdicion) Then
                sTexto = sTexto & " a" & sAdicion
            End If
        Catch ex As Exception

        End Try

        ' Any exception above is swallowed, so the result is the text built up to that point, for
        ' example an empty string if the name lookup itself fails.
        Return sTexto
    End Function

End Module
End Namespace
