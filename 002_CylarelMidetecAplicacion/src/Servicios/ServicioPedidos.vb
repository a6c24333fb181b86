' Client-side wrappers around the order, return, case and pickup web services, each turning one
' service call into an eErrores code, or an Integer holding one, for the screens. Most calls
' follow the same order: InstalaProxy, create the client, then ConfiguracionServicio for the WCF
' clients or a Url from app settings for the SOAP proxies, make the call, and finally Close after
' a normal finish or Abort in the Catch. Language, customer codes and sales-area values come from
' the shared model, and several searches write their results straight into lists held on it. The
' public search entry points empty the model's list and delegate to a private worker. They log and
' rethrow anything the worker lets escape, while most workers catch their own exceptions and
' return enumEXCEPCION. Service messages reach callers through ByRef strings, and in the pickup
' and order-delete methods these are assigned in a Finally block.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Xml.Serialization
Imports System.IO

Namespace Servicios

    Module ServicioPedidos

        ''' <summary>
        ''' Module-level field, set once when the module is first used. Every method reads the
        ''' language, customer codes and sales-area values from this one model, and the list
        ''' searches leave their results in collections it holds until the next call of the same
        ''' search empties them.
        ''' </summary>
        Dim model As ModelLocator = ModelLocator.GetInstance()

        ''' <summary>
        ''' Nueva implementación para parcheo de ProxSer. No hay web services específicos para buscar
        ''' pedidos. Ahora se utilizará el mismo servicio que se utiliza en WebSities para buscar pedidos.
        ''' </summary>
        Public Function ObtenerListaPedidosInicial() As eErrores

            Try

                ' model.PedidosListaInicio is passed ByRef, so the object the worker deserializes
                ' from the reply replaces the model's list object instead of filling the old one.
                ' Code that kept a reference to the previous object will not see the new rows.
                Return ObtenerListaPedidos(model.PedidosListaInicio)

            Catch ex As Exception

                ' The worker returns enumEXCEPCION for failures inside its main Try. Only errors
                ' outside that Try, such as the first log call or reading the settings and
                ' model.Lenguaje, reach this handler, which logs the full exception text and
                ' rethrows it to the caller.
                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaPedidosInicial")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Nueva implementación para parcheo de ProxSer. No hay web services específicos para buscar
        ''' pedidos. Ahora se utilizará el mismo servicio que se utiliza en WebSities para buscar pedidos.
        ''' </summary>
        Public Function ObtenerListaPedidosBusqueda() As eErrores

            Try

                EscribirEventLog("Inicio ServicioPedidos.ObtenerListaPedidosBusqueda", "")

                ' RemoveRange(0, Count) empties each list. The surrounding Catch is empty, so a
                ' failure here, for example a list that is Nothing, is ignored and the search
                ' still runs. The worker clears the same lists again before calling the service.
                model.PedidosListaBusqueda.listLISTAPEDIDOS.RemoveRange(0, model.PedidosListaBusqueda.listLISTAPEDIDOS.Count)
                model.PedidosListaBusqueda.listLISTARUTAPEDIDOS.RemoveRange(0, model.PedidosListaBusqueda.listLISTARUTAPEDIDOS.Count)

            Catch ex As Exception

            End Try

            Try

                ' Same path as the initial list, but for model.PedidosListaBusqueda. On success
                ' this model member is likewise replaced by a new object.
                Return ObtenerListaPedidos(model.PedidosListaBusqueda)

            Catch ex As Exception

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaPedidosBusqueda")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Nueva implementación para parcheo de ProxSer. No hay web services específicos para buscar
        ''' pedidos. Ahora se utilizará el mismo servicio que se utiliza en WebSities para buscar pedidos.
        ''' </summary>
        Private Function ObtenerListaPedidos(ByRef cPedidosLista As clsPedidosLista) As eErrores

            ' Logged outside the Try, so a failure writing this entry escapes to the public caller
            ' instead of becoming enumEXCEPCION.
            EscribirEventLog("Inicio ServicioPedidos.ObtenerListaPedidos", "")

            Try

                ' An exception from proxy installation is swallowed here, so the service call is
                ' still attempted. The return and reason methods below use the same guard, while
                ' the case, order and pickup methods call InstalaProxy bare and let its exceptions
                ' reach their callers.
                InstalaProxy()

            Catch ex As Exception

            End Try
            Dim entorno As String = System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig")

            ' This request object is the SOAP proxy's own clsPedidosLista type, not the library
            ' type the model uses. That is why the fields are copied across one by one and the
            ' reply has to go through the XML round trip further down.
            Dim PedidosLista As WSAlrozaSOAP.clsPedidosLista
            Dim resultado As eResultadoWCF = eResultadoWCF.rwcfKO
            Dim mensaje As String = ""
            Dim Lenguaje As String = model.Lenguaje

            Try

                ' Both result lists on the caller's object are emptied before the request. A
                ' failed or throwing call therefore leaves the caller with empty lists rather than
                ' the previous search's rows.
                cPedidosLista.listLISTARUTAPEDIDOS.Clear()
                cPedidosLista.listLISTAPEDIDOS.Clear()

                Dim proxyWS As New WSAlrozaSOAP.Service1
                ' The endpoint is read from the UrlWsAlrozaSOAP app setting on every call, not
                ' cached.
                proxyWS.Url = System.Configuration.ConfigurationManager.AppSettings("UrlWsAlrozaSOAP")

                PedidosLista = New WSAlrozaSOAP.clsPedidosLista()

                ' Only the filter and sort fields are copied into the request; the result lists
                ' are not sent. A new filter field added to the model's clsPedidosLista has to be
                ' copied here as well, or the service never receives it.
                With PedidosLista
                    .adicion = cPedidosLista.adicion
                    .CAMPO_ORDEN = cPedidosLista.CAMPO_ORDEN
                    .cilindro = cPedidosLista.cilindro
                    .ENTREGA = cPedidosLista.ENTREGA
                    .esfera = cPedidosLista.esfera
                    .FECHA_REC_HI = cPedidosLista.FECHA_REC_HI
                    .FECHA_REC_LOW = cPedidosLista.FECHA_REC_LOW
                    .FECHA_REC1_HI = cPedidosLista.FECHA_REC1_HI
                    .FECHA_REC1_LOW = cPedidosLista.FECHA_REC1_LOW
                    .FECHA_REC2_HI = cPedidosLista.FECHA_REC2_HI
                    .FECHA_REC2_LOW = cPedidosLista.FECHA_REC2_LOW
                    .GRABADO = cPedidosLista.GRABADO
                    .KUNNR = cPedidosLista.KUNNR
                    .LASTN = cPedidosLista.LASTN
                    .ORDENACION = cPedidosLista.ORDENACION
                    .PROD = cPedidosLista.PROD
                    .REFCLI = cPedidosLista.REFCLI
                    .SPART = cPedidosLista.SPART
                    .TodosLosSolicitantes = cPedidosLista.TodosLosSolicitantes
                    .VBELN = cPedidosLista.VBELN
                    .VKORG = cPedidosLista.VKORG
                    .VTWEG = cPedidosLista.VTWEG

                End With

                ' After this call PedidosLista is the object serialized into the result, so
                ' whatever lists it then holds become the caller's rows. mensaje carries the
                ' service text and is only logged, and only when the result is not rwcfOK.
                resultado = proxyWS.obtenerListaPedidos(PedidosLista, mensaje, Lenguaje)

                ' A search the service refuses leaves the lists emptied above, and the caller
                ' shows its error.
                If resultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog(mensaje, "ServicioPedidos.ObtenerListaPedidos")
                    Return eErrores.enumERROR
                End If

                ' The two serializers bridge the proxy type and the library type: the reply is
                ' written as XML with the first and read back with the second. Fields transfer
                ' only where the element names match, and XmlSerializer skips elements that the
                ' library class does not declare.
                Dim s1 As New XmlSerializer(GetType(WSAlrozaSOAP.clsPedidosLista))
                Dim s2 As New XmlSerializer(GetType(ClassLibraryAlroza.EntidadesAlroza.clsPedidosLista))
                Dim stream1 As New MemoryStream

                s1.Serialize(stream1, PedidosLista)

                Dim sxml As String = ""

                sxml = memStream2String(stream1)
                ' The proxy type writes its default namespace declaration on the root element.
                ' Removing that attribute text leaves XML without a namespace for the library
                ' type's serializer to match. The replacement is a plain string match, so it only
                ' works while the attribute appears in exactly this form.
                sxml = sxml.Replace(" xmlns=" + Chr(34) + "http://tempuri.org/" + Chr(34), "")

                ' The edited text is encoded as UTF-8 into a new stream that starts at position
                ' zero, so the deserializer reads the document from the beginning.
                stream1 = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(sxml))

                ' Assigning to the ByRef parameter replaces the caller's object. Because this is
                ' the last step, the model is only replaced once both serialization and parsing
                ' have succeeded.
                cPedidosLista = s2.Deserialize(stream1)

                Return eErrores.enumOK

            Catch ex As Exception

                ' Any exception from clearing, the call or the conversion ends here and is
                ' reported only through enumEXCEPCION; nothing is logged on this path.
                Return eErrores.enumEXCEPCION

            End Try

        End Function

        ''' <summary>
        ''' Loads the return reasons for the configured sales area. VKORG and VTWEG are copied from
        ''' model.DatosConfig into model.MotivosLista before the worker sends them, so the
        ''' configuration has to be loaded before this is called. If it is missing, the resulting
        ''' exception is logged and rethrown.
        ''' </summary>
        Public Function ObtenerListaMotivosDevolucionesBusqueda() As eErrores

            Try

                ' model.DevolucionesListaMotivos is emptied here, but the worker never receives
                ' it; the reasons themselves land in the lists of model.MotivosLista.
                model.DevolucionesListaMotivos.RemoveRange(0, model.DevolucionesListaMotivos.Count)
                model.MotivosLista.VKORG = model.DatosConfig.CONFIGURACION.VKORG
                model.MotivosLista.VTWEG = model.DatosConfig.CONFIGURACION.VTWEG
                Return ObtenerListaMotivosDevoluciones(model.MotivosLista)

            Catch ex As Exception

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaMotivosDevolucionesBusqueda")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Same preparation as ObtenerListaMotivosDevolucionesBusqueda. The call below resolves to
        ''' the private overload of the same name because it passes a clsMotivosLista argument.
        ''' </summary>
        Public Function ObtenerListaTodosLosMotivos() As eErrores

            Try

                model.DevolucionesListaMotivos.RemoveRange(0, model.DevolucionesListaMotivos.Count)
                model.MotivosLista.VKORG = model.DatosConfig.CONFIGURACION.VKORG
                model.MotivosLista.VTWEG = model.DatosConfig.CONFIGURACION.VTWEG
                Return ObtenerListaTodosLosMotivos(model.MotivosLista)

            Catch ex As Exception

                ' Exceptions here are logged under the ObtenerListaMotivosDevolucionesBusqueda
                ' tag, so a log search for this method's own name will not find them.
                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaMotivosDevolucionesBusqueda")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Worker for the reason search. The three result lists are handed to the service as
        ''' separate arguments, so they must exist on oListaMotivos before the call. They are
        ''' cleared first so rows from an earlier search never mix with the new ones.
        ''' </summary>
        Private Function ObtenerListaMotivosDevoluciones(ByRef oListaMotivos As clsMotivosLista) As eErrores

            Try

                InstalaProxy()

            Catch ex As Exception

            End Try

            ' The WCF client is created outside the Try, so a failure constructing it reaches the
            ' public caller, which logs and rethrows it.
            Dim proxy As New ServRefBuscarPedido.IwcfBuscarPedidoClient
            Dim sMsgError, sMsgExito As String
            sMsgError = ""
            sMsgExito = ""

            Try

                EscribirEventLog("Empieza la busqueda de motivos devoluciones", "ServicioPedidos.ObtenerListaMotivosDevoluciones")

                ConfiguracionServicio(proxy)

                oListaMotivos.listLISTAMOTIVOS.Clear()
                oListaMotivos.listLISTACLASIFICACION.Clear()
                oListaMotivos.listLISTAGARANTIA.Clear()

                Dim Lenguaje As String = model.Lenguaje

                ' VKORG and VTWEG select the sales area, and the three lists go in as arguments
                ' that carry the results back. sMsgError and sMsgExito receive the service's
                ' messages, but this method neither logs them nor passes them on.
                Dim Resultado As eResultadoWCF = proxy.executeBuscarMotivosDevoluciones(oListaMotivos.VKORG, oListaMotivos.VTWEG, Lenguaje, oListaMotivos.listLISTAMOTIVOS, oListaMotivos.listLISTACLASIFICACION, oListaMotivos.listLISTAGARANTIA, sMsgError, sMsgExito)

                ' Close runs only after the call has returned. If Close itself throws, the Catch
                ' aborts the channel and the method reports enumEXCEPCION even though the service
                ' answered. Abort releases the channel without the exception Close can raise on a
                ' faulted channel.
                proxy.Close()

                If Resultado = eResultadoWCF.rwcfOK Then

                    ObtenerListaMotivosDevoluciones = eErrores.enumOK

                Else

                    EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioPedidos.ObtenerListaMotivosDevoluciones")
                    ObtenerListaMotivosDevoluciones = eErrores.enumERROR

                End If

                EscribirEventLog("Acabada la busqueda de pedidos", "ServicioPedidos.ObtenerListaMotivosDevoluciones")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaMotivosDevoluciones")

                ObtenerListaMotivosDevoluciones = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Works like ObtenerListaMotivosDevoluciones, but five lists are cleared, including
        ''' listLISTACLASIFICACION_COMPROBACIONES and listLISTAMOTIVOS_COMPROBACIONES, and the whole
        ''' oListaMotivos object is handed to the service to carry all of them back.
        ''' </summary>
        Private Function ObtenerListaTodosLosMotivos(ByRef oListaMotivos As clsMotivosLista) As eErrores

            Try

                InstalaProxy()

            Catch ex As Exception

            End Try

            Dim proxy As New ServRefBuscarPedido.IwcfBuscarPedidoClient
            Dim sMsgError, sMsgExito As String
            sMsgError = ""
            sMsgExito = ""

            Try

                EscribirEventLog("Empieza la busqueda de todos los motivos de devoluciones", "ServicioPedidos.ObtenerListaTodosLosMotivos")

                ConfiguracionServicio(proxy)

                oListaMotivos.listLISTAMOTIVOS.Clear()
                oListaMotivos.listLISTACLASIFICACION.Clear()
                oListaMotivos.listLISTAGARANTIA.Clear()
                oListaMotivos.listLISTACLASIFICACION_COMPROBACIONES.Clear()
                oListaMotivos.listLISTAMOTIVOS_COMPROBACIONES.Clear()

                Dim Lenguaje As String = model.Lenguaje


                ' VKORG and VTWEG travel both as separate arguments and inside oListaMotivos; here
                ' both come from the same object, so they always agree.
                Dim Resultado As eResultadoWCF = proxy.executeBuscarTodosMotivosDevoluciones(oListaMotivos.VKORG, oListaMotivos.VTWEG, Lenguaje, oListaMotivos, sMsgError, sMsgExito)

                proxy.Close()

                If Resultado = eResultadoWCF.rwcfOK Then

                    ObtenerListaTodosLosMotivos = eErrores.enumOK

                Else

                    EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioPedidos.ObtenerListaTodosLosMotivos")
                    ObtenerListaTodosLosMotivos = eErrores.enumERROR

                End If

                EscribirEventLog("Acabada la busqueda de pedidos", "ServicioPedidos.ObtenerListaTodosLosMotivos")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaTodosLosMotivos")

                ObtenerListaTodosLosMotivos = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Clears the model's listDEVOLUCIONES and passes model.DevolucionesListaBusqueda to the
        ''' worker as the request object. The worker clears the same list again before calling the
        ''' service.
        ''' </summary>
        Public Function ObtenerListaDevolucionesBusqueda() As eErrores

            Try

                model.DevolucionesListaBusqueda.listDEVOLUCIONES.RemoveRange(0, model.DevolucionesListaBusqueda.listDEVOLUCIONES.Count)

                Return ObtenerListaDevoluciones(model.DevolucionesListaBusqueda)

            Catch ex As Exception

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaDevolucionesBusqueda")
                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' The whole return-list object goes to ExecuteBuscarDevoluciones, and the results come
        ''' back on it. Because the parameter is ByRef, an object the proxy hands back in its place
        ''' also reaches the model.
        ''' </summary>
        Private Function ObtenerListaDevoluciones(ByRef cPedidosLista As clsDevolucionesLista) As eErrores

            Try

                InstalaProxy()

            Catch ex As Exception

            End Try

            Dim proxy As New ServRefBuscarPedido.IwcfBuscarPedidoClient
            Dim sMensaje As String
            sMensaje = ""

            Try

                EscribirEventLog("Empieza la busqueda de devoluciones", "ServicioPedidos.ObtenerListaDevoluciones")

                ConfiguracionServicio(proxy)

                cPedidosLista.listDEVOLUCIONES.Clear()

                Dim Lenguaje As String = model.Lenguaje

                ' sMensaje receives the service text but is never logged or returned. On failure
                ' only the fixed resource message below is written.
                Dim Resultado As eResultadoWCF = proxy.ExecuteBuscarDevoluciones(cPedidosLista, sMensaje, Lenguaje)

                proxy.Close()

                If Resultado = eResultadoWCF.rwcfOK Then

                    ObtenerListaDevoluciones = eErrores.enumOK

                Else

                    EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioPedidos.ObtenerListaDevoluciones")
                    ObtenerListaDevoluciones = eErrores.enumERROR

                End If

                EscribirEventLog("Acabada la busqueda de pedidos", "ServicioPedidos.ObtenerListaDevoluciones")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaDevoluciones")

                ObtenerListaDevoluciones = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Creates a return for one order through the order-search client. The function is declared
        ''' As Integer, so callers receive the numeric value of an eErrores member.
        ''' ofertaDevolucion, ExportReturnMessage and mensajeError are handed to the proxy so its
        ''' outputs reach the caller.
        ''' </summary>
        Public Function CrearDevolucion(ByVal cliente As String, ByVal numPedido As String, ByVal lentes As String, ByVal motivo As String, ByVal observaciones As String, ByVal pedirRecogida As Boolean, ByVal fechaCliente As Date, ByRef ofertaDevolucion As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer

            Try

                InstalaProxy()

            Catch ex As Exception

            End Try

            Dim proxy As New ServRefBuscarPedido.IwcfBuscarPedidoClient
            Dim sMensaje As String
            sMensaje = ""

            Try

                EscribirEventLog("Empieza crear devolución", "ServicioPedidos.CrearDevolucion")

                ConfiguracionServicio(proxy)

                Dim Lenguaje As String = model.Lenguaje

                Dim iResultado As eResultadoWCF

                ' All arguments pass straight through without checks; an empty numPedido or motivo
                ' is left for the service to reject.
                iResultado = proxy.executeCrearDevolucion(cliente, numPedido, lentes, motivo, observaciones, pedirRecogida, fechaCliente, ofertaDevolucion, ExportReturnMessage, mensajeError)
                proxy.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog("Error al crear devolución", "ServicioPedidos.CrearDevolucion")
                    CrearDevolucion = eErrores.enumERROR

                Else

                    CrearDevolucion = eErrores.enumOK

                End If

                EscribirEventLog("Acabada crear devolución", "ServicioPedidos.CrearDevolucion")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.CrearDevolucion")

                CrearDevolucion = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Deletes return numDevolucion for cliente. Like CrearDevolucion, it returns an eErrores
        ''' value as Integer and passes the caller's ExportReturnMessage and mensajeError to the
        ''' proxy.
        ''' </summary>
        Public Function BorrarDevolucion(ByVal cliente As String, ByVal numDevolucion As String, ByRef ExportReturnMessage As String, ByRef mensajeError As String) As Integer

            Try

                InstalaProxy()

            Catch ex As Exception

            End Try

            Dim proxy As New ServRefBuscarPedido.IwcfBuscarPedidoClient
            Dim sMensaje As String
            sMensaje = ""

            Try

                EscribirEventLog("Empieza borrar devolución", "ServicioPedidos.BorrarDevolucion")

                ConfiguracionServicio(proxy)

                Dim Lenguaje As String = model.Lenguaje

                Dim iResultado As eResultadoWCF

                iResultado = proxy.executeBorrarDevolucion(cliente, numDevolucion, ExportReturnMessage, mensajeError)
                proxy.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog("Error al borrar devolución", "ServicioPedidos.BorrarDevolucion")
                    BorrarDevolucion = eErrores.enumERROR

                Else

                    BorrarDevolucion = eErrores.enumOK

                End If

                EscribirEventLog("Acabada borrar devolución", "ServicioPedidos.BorrarDevolucion")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BorrarDevolucion")

                BorrarDevolucion = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Traer la lista de casos posible
        ''' </summary>
        Public Function ObtenerListaCasos(ByRef oLista As ValriRia.clsListaCasos, Optional sTipoBusqueda As String = "", Optional sInicial As String = "") As eErrores

            ' An empty search type only raises a message box. Execution continues and the service
            ' is still called with the empty value, so callers have to supply it.
            If sTipoBusqueda = "" Then
                MsgBox("Falta el tipo de búsqueda")
            End If

            ' Called outside any Try, so from this method on an exception from proxy installation
            ' goes straight to the caller without being logged.
            InstalaProxy()

            ' A SOAP proxy addressed through the URLWebServiceBRIDAVIA app setting rather than
            ' through ConfiguracionServicio; the two case-update methods below use the same
            ' setting.
            Dim proxy As New ValriRia.Service1
            proxy.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim sMsg As String
            sMsg = ""

            Try

                EscribirEventLog("Empieza la busqueda de casos", "ServicioPedidos.ObtenerListaCasos")

                ' Timeout is in milliseconds: 300000 gives the case list up to five minutes,
                ' against 100000, or 100 seconds, for the single-case updates below.
                proxy.Timeout = 300000

                Dim Lenguaje As String = model.Lenguaje

                Dim sRespuesta As String
                Dim Resultado As eResultadoWCF

                ' The customer always comes from model.Cliente.CLIENTESAP here, the fourth
                ' argument is sent empty, and oLista receives the cases.
                sRespuesta = proxy.ListaCasosLorsaRex(model.Cliente.CLIENTESAP, sTipoBusqueda, sInicial, "", Lenguaje, oLista)

                ' The reply string encodes the outcome: an empty string means success and the
                ' literal "ERROR" means failure.
                If sRespuesta = "" Then
                    Resultado = eResultadoWCF.rwcfOK
                ElseIf sRespuesta = "ERROR" Then
                    Resultado = eResultadoWCF.rwcfKO
                End If

                proxy = Nothing

                If Resultado = eResultadoWCF.rwcfOK Then

                    ObtenerListaCasos = eErrores.enumOK

                Else

                    EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioPedidos.ObtenerListaPedidos")
                    ObtenerListaCasos = eErrores.enumERROR

                End If

                EscribirEventLog("Acabada la busqueda de casos", "ServicioPedidos.ObtenerListaCasos")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ObtenerListaPedidos")

                ObtenerListaCasos = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Borrar un caso
        ''' </summary>
        Public Function BorrarCaso(ByVal sCliente As String, oCaso As ValriRia.cls_ZES_FO_EXPED, Optional ByRef sMensaje As String = "") As eErrores

            InstalaProxy()

            Dim proxy As New ValriRia.Service1
            proxy.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim sMsg As String
            sMsg = ""

            Try

                EscribirEventLog("Empieza borrado de casos", "ServicioPedidos.BorrarCaso")

                proxy.Timeout = 100000

                Dim Resultado As eResultadoWCF
                Dim Lenguaje As String = model.Lenguaje

                ' Delete and finish use the same service method and differ only in the third
                ' argument, "B" here and "M" in FinalizarCaso; the other literals are the same in
                ' both.
                Dim sRespuesta As String = proxy.ModificaCasoLorsaRex(sCliente, oCaso, "B", "O", "122", Lenguaje)

                ' Any non-empty reply counts as failure and is copied into sMensaje, so the caller
                ' can show the service's own text. A reply of "ERROR" therefore arrives as that
                ' word.
                If sRespuesta = "" Then
                    Resultado = eResultadoWCF.rwcfOK
                Else
                    Resultado = eResultadoWCF.rwcfKO
                    sMensaje = sRespuesta
                End If

                proxy = Nothing

                If Resultado = eResultadoWCF.rwcfOK Then

                    BorrarCaso = eErrores.enumOK

                Else

                    EscribirEventLog(Resources.Strings.error_no_se_ha_podido_recuperar_lista_pedidos, "ServicioPedidos.BorrarCaso")
                    BorrarCaso = eErrores.enumERROR

                End If

                EscribirEventLog("Acabado borrado caso", "ServicioPedidos.BorrarCaso")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BorrarCaso")

                BorrarCaso = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Finalizar un caso
        ''' </summary>
        Public Function FinalizarCaso(ByVal sCliente As String, oCaso As ValriRia.cls_ZES_FO_EXPED) As eErrores

            InstalaProxy()

            Dim proxy As New ValriRia.Service1
            proxy.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Dim sMsg As String
            sMsg = ""

            Try

                EscribirEventLog("Finaliza caso", "ServicioPedidos.FinalizarCaso")

                proxy.Timeout = 100000

                Dim Lenguaje As String = model.Lenguaje

                Dim sRespuesta As String = proxy.ModificaCasoLorsaRex(sCliente, oCaso, "M", "O", "122", Lenguaje)
                Dim Resultado As eResultadoWCF

                ' Only an empty reply or the literal "ERROR" sets Resultado here, and unlike
                ' BorrarCaso the reply text is not passed back to the caller.
                If sRespuesta = "" Then
                    Resultado = eResultadoWCF.rwcfOK
                ElseIf sRespuesta = "ERROR" Then
                    Resultado = eResultadoWCF.rwcfKO
                End If

                proxy = Nothing

                If Resultado = eResultadoWCF.rwcfOK Then
                    FinalizarCaso = eErrores.enumOK
                Else
                    EscribirEventLog(Resources.Strings.error_actualizacion_pedido, "ServicioPedidos.FinalizarCaso")
                    FinalizarCaso = eErrores.enumERROR
                End If
                EscribirEventLog("Acabado Finalización caso", "ServicioPedidos.FinalizarCaso")

            Catch ex As Exception

                proxy.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.FinalizarCaso")

                FinalizarCaso = eErrores.enumEXCEPCION

            End Try

            proxy = Nothing

        End Function

        ''' <summary>
        ''' Recuperar las bases
        ''' </summary>
        Public Function RecuperarBases(ByRef cPedido As clsPedido) As eErrores

            ' Has the bases service complete cPedido. The order needs at least one header row in
            ' listCABIN, because entry 0 is read before the call.
            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefRecuperarBases.IwcfRecuperarBasesClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                Try

                    ConfiguracionServicio(proxyWS)

                    ' NUM_REC is set to "001" before the base, update and compare requests in this
                    ' module.
                    cPedido.NUM_REC = "001"
                    ' The customer on the first header is filled in only when empty, so an order
                    ' already addressed to another customer keeps it. An empty listCABIN throws
                    ' here and is handled by the Catch below.
                    If String.IsNullOrEmpty(cPedido.listCABIN(0).KUNNR) Then
                        cPedido.listCABIN(0).KUNNR = model.Cliente.CLIENTESAP
                    End If

                    Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, sMensaje)

                    proxyWS.Close()

                    If resultado <> eResultadoWCF.rwcfOK Then

                        EscribirEventLog(Resources.Strings.error_actualizando_pedido, "ServicioPedidos.RecuperarBases")
                        RecuperarBases = eErrores.enumERROR
                        ' The service message is stored in cPedido.oRETURN.MESSAGE for the caller.
                        ' oRETURN has to exist on the order, otherwise this line throws and the
                        ' Catch turns the failure into enumEXCEPCION.
                        cPedido.oRETURN.MESSAGE = sMensaje
                        Return RecuperarBases

                    End If

                    RecuperarBases = eErrores.enumOK

                Catch ex As Exception

                    proxyWS.Abort()

                    EscribirEventLog(ex.ToString, "ServicioPedidos.RecuperarBases")

                    RecuperarBases = eErrores.enumEXCEPCION

                    ' On an exception the failure is also recorded on the order itself as a TYPE
                    ' "E" entry with all text fields blank except MESSAGE, so the caller finds it
                    ' in listTRETURN next to any messages the service added.
                    Dim oError As New clsBAPIRET1
                    With oError
                        .MESSAGE = ""
                        .MESSAGE_V1 = ""
                        .MESSAGE_V2 = ""
                        .MESSAGE_V3 = ""
                        .MESSAGE_V4 = ""
                        .TYPE = "E"
                    End With

                    ' The service text wins when there is one, otherwise the exception text is
                    ' used. For example, an exception with message "X" and an empty sMensaje gives
                    ' the ventana_espera_obteniendo_bases text followed by ": X".
                    If String.IsNullOrEmpty(sMensaje) Then
                        oError.MESSAGE = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_obteniendo_bases & ": " & ex.Message
                    Else
                        oError.MESSAGE = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_obteniendo_bases & ": " & sMensaje
                    End If

                    ' listTRETURN is created on demand, so the entry can still be added when the
                    ' order arrived without that list.
                    If cPedido.listTRETURN Is Nothing Then
                        cPedido.listTRETURN = New List(Of clsBAPIRET1)
                    End If

                    cPedido.listTRETURN.Add(oError)

                End Try

            Finally


            End Try

            proxyWS = Nothing


        End Function

        ''' <summary>
        ''' Recuperar las bases en el proceso de FFS
        ''' </summary>
        Public Function RecuperarBasesFFS(ByRef cPedido As clsPedido) As eErrores

            ' Sends the same request as RecuperarBases, but failures are reported only through the
            ' return code. No message is written into oRETURN or listTRETURN, and log entries use
            ' the RecuperarBases tag.
            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefRecuperarBases.IwcfRecuperarBasesClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                Try

                    ConfiguracionServicio(proxyWS)

                    cPedido.NUM_REC = "001"
                    If String.IsNullOrEmpty(cPedido.listCABIN(0).KUNNR) Then
                        cPedido.listCABIN(0).KUNNR = model.Cliente.CLIENTESAP
                    End If

                    Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, sMensaje)

                    proxyWS.Close()

                    If resultado <> eResultadoWCF.rwcfOK Then

                        EscribirEventLog(Resources.Strings.error_actualizando_pedido, "ServicioPedidos.RecuperarBases")
                        RecuperarBasesFFS = eErrores.enumERROR

                        Return RecuperarBasesFFS

                    End If

                    RecuperarBasesFFS = eErrores.enumOK

                Catch ex As Exception

                    proxyWS.Abort()

                    EscribirEventLog(ex.ToString, "ServicioPedidos.RecuperarBases")

                    RecuperarBasesFFS = eErrores.enumEXCEPCION

                End Try

            Finally


            End Try

            proxyWS = Nothing


        End Function
        ''' <summary>
        ''' Hacer update del pedido en la transacción VA42.
        ''' Hay que rellemar la estructura de cPedido.cabIn y cambiar un par de campos nada más.
        ''' </summary>
        Public Function ActualizarPedido(ByRef cPedido As clsPedido) As eErrores

            Try

                ' Passes True for bObtenerBase. ActualizarPedidoSAP catches its own call failures,
                ' so this handler only logs and rethrows what happens outside its Try, such as
                ' InstalaProxy or the client constructor.
                Return ActualizarPedidoSAP(cPedido, True)

            Catch ex As Exception

                EscribirEventLog(ex.ToString, "ServicioPedidos.ActualizarPedido")

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Sends two orders and the input data in datos to the compare operation of the update
        ''' client. The compared result comes back in pedidoComparar, which is ByRef so the caller's
        ''' variable can change.
        ''' </summary>
        Public Function CompararPedidos(cPedido1 As clsPedido, ByRef pedidoComparar As clsPedido, datos As clsZES_OJO_INPUT, Optional precalibrado As Boolean = False) As eErrores


            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                cPedido1.NUM_REC = "001"
                ' Unlike the other order calls, the first header's customer is always overwritten
                ' with model.Cliente.CLIENTESAP, even when it is already set.
                cPedido1.listCABIN(0).KUNNR = model.Cliente.CLIENTESAP

                ' When coming from a previous comparison, both arguments become
                ' model.pedidoAComparar, so the service receives the same object twice and the
                ' caller's pedidoComparar now points at the model's order. cPedido1 is ByVal, so
                ' replacing it does not reach the caller. The two assignments above were made to
                ' the caller's original object.
                If model.bVieneDeComparar Then
                    pedidoComparar = model.pedidoAComparar
                    cPedido1 = model.pedidoAComparar
                End If

                Dim resultado As eResultadoWCF = proxyWS.Comparar(cPedido1, pedidoComparar, datos, sMensaje, precalibrado, "")
                ' When the result holds exactly one row and its ZOJO is "I", a "D" row with the
                ' same JER_EDI_INET and DIAMETRO is added. For example, [I] becomes [I, D], while
                ' a lone [D] or two rows stay as they are. This runs before the result code is
                ' checked.
                If pedidoComparar.listOJOOUT.Count = 1 Then
                    If pedidoComparar.listOJOOUT(0).ZOJO = "I" Then

                        Dim oOjoOut As New clsZES_OJO_OUTPUT()
                        oOjoOut.ZOJO = "D"
                        oOjoOut.JER_EDI_INET = pedidoComparar.listOJOOUT(0).JER_EDI_INET
                        oOjoOut.DIAMETRO = pedidoComparar.listOJOOUT(0).DIAMETRO

                        pedidoComparar.listOJOOUT.Add(oOjoOut)

                    End If

                End If

                ' The flag is reset only when execution gets this far. An exception from the call
                ' or the lines above leaves it set, so the next comparison would again use
                ' model.pedidoAComparar.
                model.bVieneDeComparar = False

                ' Failures here are logged under the ActualizarPedidoSAP tag.
                If resultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog("Error SAP: " & sMensaje, "ServicioPedidos.ActualizarPedidoSAP")
                End If

                proxyWS.Close()

                If resultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_actualizando_pedido, "ServicioPedidos.ActualizarPedidoSAP")
                    CompararPedidos = eErrores.enumERROR

                    Return CompararPedidos

                End If

                CompararPedidos = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ActualizarPedidoSAP")

                CompararPedidos = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing


        End Function

        ''' <summary>
        ''' Sends the order to the update client, filling in the customer when it is missing.
        ''' sMensaje is only logged, so no service text reaches the caller through this method.
        ''' </summary>
        Private Function ActualizarPedidoSAP(ByRef cPedido As clsPedido, ByVal bObtenerBase As Boolean) As eErrores


            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefActualizarPedido.IwcfActualizarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                cPedido.NUM_REC = "001"
                If String.IsNullOrEmpty(cPedido.listCABIN(0).KUNNR) Then
                    cPedido.listCABIN(0).KUNNR = model.Cliente.CLIENTESAP
                End If

                bObtenerBase = False

                Dim Lenguaje As String = model.Lenguaje

                Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, bObtenerBase, sMensaje, Lenguaje)

                ' A failed update leaves two log entries: the SAP text with an "Error SAP: "
                ' prefix before Close, and the fixed resource message after it. Several methods
                ' below follow the same pattern.
                If resultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog("Error SAP: " & sMensaje, "ServicioPedidos.ActualizarPedidoSAP")
                End If

                proxyWS.Close()

                If resultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_actualizando_pedido, "ServicioPedidos.ActualizarPedidoSAP")
                    ActualizarPedidoSAP = eErrores.enumERROR

                    Return ActualizarPedidoSAP

                End If

                ActualizarPedidoSAP = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.ActualizarPedidoSAP")

                ActualizarPedidoSAP = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing


        End Function

        ''' <summary>
        ''' Enviar pedido. El parámetro pasado por referencia puede ser modificado.
        ''' </summary>
        ''' <param name="cPedido">Pedido a enviar</param>
        ''' <returns>Resultado de la operación</returns>
        Public Function EnviarPedido(ByRef cPedido As clsPedido) As eErrores

            ' The entry includes model.iContadorEnvios, which this method reads but does not
            ' change.
            EscribirEventLog("Enviar pedido.ServicioPedidos.EnviarPedido: Contador pulsaciones:" & model.iContadorEnvios.ToString(), "")

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim sName As String
                sName = ""

                Dim Lenguaje As String = model.Lenguaje

                Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, sMensaje, Lenguaje)

                If resultado = eResultadoWCF.rwcfOK Then
                    ' Promotion details are filled in only after a successful send, and the whole
                    ' block sits inside an empty Catch. If INFOBONO_OD, INFOBONO_OI or a bono list
                    ' is Nothing, the remaining steps are skipped but the send is still reported
                    ' as enumOK.
                    Try
                        ' Each description is reset first, so an order whose PROMO matches no
                        ' entry in model.ListaBonos ends with an empty PROMO_DESC instead of a
                        ' stale one. When several entries match, the first one wins.
                        cPedido.INFOBONO_OD.PROMO_DESC = ""
                        For Each oBono As Aplicacion.ValriRia.clsBono In model.ListaBonos
                            If oBono.BONO = cPedido.INFOBONO_OD.PROMO Then
                                cPedido.INFOBONO_OD.PROMO_DESC = oBono.DESCRIPCION
                                Exit For
                            End If
                        Next
                        cPedido.INFOBONO_OI.PROMO_DESC = ""
                        For Each oBono As Aplicacion.ValriRia.clsBono In model.ListaBonos
                            If oBono.BONO = cPedido.INFOBONO_OI.PROMO Then
                                cPedido.INFOBONO_OI.PROMO_DESC = oBono.DESCRIPCION
                                Exit For
                            End If
                        Next

                        ' FLAG_NO_AVISAR is looked up the same way, but in model.ListaBonosCli,
                        ' again with a reset first and the first match winning.
                        cPedido.INFOBONO_OD.FLAG_NO_AVISAR = ""
                        For Each oBono As Aplicacion.ValriRia.clsBonoCli In model.ListaBonosCli
                            If oBono.BONO = cPedido.INFOBONO_OD.PROMO Then
                                cPedido.INFOBONO_OD.FLAG_NO_AVISAR = oBono.FLAG_NO_AVISAR
                                Exit For
                            End If
                        Next
                        cPedido.INFOBONO_OI.FLAG_NO_AVISAR = ""
                        For Each oBono As Aplicacion.ValriRia.clsBonoCli In model.ListaBonosCli
                            If oBono.BONO = cPedido.INFOBONO_OI.PROMO Then
                                cPedido.INFOBONO_OI.FLAG_NO_AVISAR = oBono.FLAG_NO_AVISAR
                                Exit For
                            End If
                        Next

                        ' When exactly one side has PUNTOS, the empty side gets the
                        ' esta_lente_no_descuenta_de_bono resource text. For example, OD empty and
                        ' OI "10" sets OD's PUNTOS to that text, while both empty or both set
                        ' changes nothing. And evaluates both operands, which is harmless because
                        ' IsNullOrEmpty accepts Nothing.
                        If String.IsNullOrEmpty(cPedido.INFOBONO_OD.PUNTOS) And Not String.IsNullOrEmpty(cPedido.INFOBONO_OI.PUNTOS) Then
                            cPedido.INFOBONO_OD.PUNTOS = Resources.Strings.esta_lente_no_descuenta_de_bono
                        ElseIf Not String.IsNullOrEmpty(cPedido.INFOBONO_OD.PUNTOS) And String.IsNullOrEmpty(cPedido.INFOBONO_OI.PUNTOS) Then
                            cPedido.INFOBONO_OI.PUNTOS = Resources.Strings.esta_lente_no_descuenta_de_bono
                        End If

                    Catch ex As Exception

                    End Try
                Else
                    EscribirEventLog("Error SAP: " & sMensaje, "ServicioPedidos.EnviarPedido")
                End If

                proxyWS.Close()

                If resultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_grabando_pedido, "ServicioPedidos.EnviarPedido")
                    EnviarPedido = eErrores.enumERROR

                    Return EnviarPedido

                End If

                EnviarPedido = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.EnviarPedido")

                EnviarPedido = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing

        End Function

        ''' <summary>
        ''' Calls ExecuteGuardarNumPedidosCesta with the given customer, sales area and count.
        ''' iCantPedidos is a String passed through unchanged, and the outputs come back in
        ''' sReturnNumber and ExportReturnMessage.
        ''' </summary>
        Public Function GuardarNumPedidosReceta(ByVal sCliente As String, ByVal sOrgVenta As String, ByVal sCanal As String, ByVal sSector As String, ByVal iCantPedidos As String, ByRef sReturnNumber As String, ByVal sIP As String, ByRef ExportReturnMessage As String) As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim iResultado As eResultadoWCF

                Dim sNumPedSap As String = ""
                Dim cPedido As New clsPedido

                ' sIP and the sales-area codes are forwarded exactly as received; nothing here
                ' defaults them from the model.
                iResultado = proxyWS.ExecuteGuardarNumPedidosCesta(sCliente, sOrgVenta, sCanal, sSector, iCantPedidos, sReturnNumber, sIP, ExportReturnMessage)

                If iResultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog("Error SAP: " & sMensaje, "ServicioPedidos.GuardarNumPedidosReceta")
                End If

                proxyWS.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_grabando_pedido, "ServicioPedidos.GuardarNumPedidosReceta")
                    GuardarNumPedidosReceta = eErrores.enumERROR

                    Return GuardarNumPedidosReceta

                End If

                GuardarNumPedidosReceta = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.GuardarNumPedidosReceta")

                GuardarNumPedidosReceta = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing

        End Function

        ''' <summary>
        ''' Recuperar pedidos a partir del número, o almacen, o lo que sea. No he analizado si solo se debe
        ''' recuperar el número de pedido, o un mínimo conjunto de datos, pero por lo que he ido observando
        ''' se recupera el pedido entero, y se le van vaciando cosas.
        ''' </summary>
        ''' <param name="cPedido">Pedido a recuperar</param>
        Public Function RecuperarPedido(ByRef cPedido As clsPedido) As eErrores

            ' These three lists are emptied first, even before the proxy is installed. Whatever
            ' the call returns is therefore not mixed with earlier contents, and a failed call
            ' leaves them empty.
            cPedido.listOJOIN.Clear()
            cPedido.listCABFRM.Clear()
            cPedido.ListaClipsPedido.Clear()

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefRecuperarPedido.IwcfRecuperarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                ' Only a blank TIPO_CLIENTE sets the order's CLIENTE to the logged-in customer;
                ' "J" and any other value leave CLIENTE as the caller set it.
                If model.AreaVenta.TIPO_CLIENTE = "J" Then
                Else
                    If model.AreaVenta.TIPO_CLIENTE = "" Then
                        cPedido.CLIENTE = model.Cliente.CLIENTE
                    End If
                End If

                Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, sMensaje)

                If model.AreaVenta.TIPO_CLIENTE = "J" Then
                End If

                If resultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog("## Error ##- SAP: " & sMensaje, "ServicioPedidos.RecuperarPedido")
                End If

                proxyWS.Close()

                If resultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_recuperando_pedido, "ServicioPedidos.RecuperarPedido")
                    RecuperarPedido = eErrores.enumERROR

                    Return RecuperarPedido

                End If

                RecuperarPedido = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.RecuperarPedido")

                RecuperarPedido = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing

        End Function

        ''' <summary>
        ''' Borrar un pedido, usando la transaction VA02
        ''' </summary>
        ''' <param name="cPedido">Número de pedido a recuperar, lo demás solo se tiene en cuenta su siguiere que no se borre</param>
        Public Function BorrarPedido(ByRef cPedido As clsPedido, oLista As List(Of clsZLISTPEDIDOS), ByRef sMensaje As String) As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefBorrarPedido.IwcfBorrarPedidoClient()
            Dim sMensajeError As String
            sMensajeError = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim Lenguaje As String = model.Lenguaje

                ' oLista is sent along with the order, and the service's error text comes back in
                ' sMensajeError.
                Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, oLista, sMensajeError, Lenguaje)

                If resultado <> eResultadoWCF.rwcfOK Then
                    EscribirEventLog("Error SAP: " & sMensajeError, "ServicioPedidos.BorrarPedido")
                End If

                proxyWS.Close()

                If resultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_actualizando_pedido, "ServicioPedidos.BorrarPedido")
                    BorrarPedido = eErrores.enumERROR

                    Return BorrarPedido

                End If

                BorrarPedido = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BorrarPedido")

                BorrarPedido = eErrores.enumEXCEPCION

            Finally
                ' The Finally copies the service text to the caller and closes the screen popup
                ' after success, failure or exception alike. An exception from InstalaProxy or the
                ' client constructor happens before the Try and skips both.
                sMensaje = sMensajeError
                CerrarScreenPopup()
            End Try

            proxyWS = Nothing

        End Function

        ''' <summary>
        ''' Consulta si es posible anular un pedido concreto
        ''' </summary>
        ''' <param name="cPedido">Número de pedido a consultar, lo demás solo se tiene en cuenta su siguiere que no se borre</param>
        Public Function ConsultaAnulabilidadPedido(ByRef cPedido As clsPedido, ByRef oListaPedidos As clsPedidosLista) As eErrores

            ' Asks the cancellation-check client about cPedido, sending oListaPedidos along; any
            ' result arrives through the two ByRef arguments.
            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefBuscarAnulPedido.IwcfBuscarAnulPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)



                Dim Lenguaje As String = model.Lenguaje
                ' A negative answer returns enumERROR without logging, and sMensaje is not passed
                ' on, so the caller has only the return code.
                Dim resultado As eResultadoWCF = proxyWS.Execute(cPedido, oListaPedidos, sMensaje, Lenguaje)
                If resultado <> eResultadoWCF.rwcfOK Then
                    ConsultaAnulabilidadPedido = eErrores.enumERROR
                Else
                    ConsultaAnulabilidadPedido = eErrores.enumOK
                End If


            Catch ex As Exception
                proxyWS.Abort()
                EscribirEventLog(ex.ToString, "ServicioPedidos.ConsultaAnulabilidadPedido")
                ConsultaAnulabilidadPedido = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing

        End Function

        Private Function ConexionSRI()

            Dim strConectionstring As String = ""
            strConectionstring = "Server=sqlserver.example;Database=dbTickets_dev;User Id=appuser;Password=YOUR_PASSWORD;"

            Dim strCommand As String = ""
            strCommand = "select count(*) from dbo.tbTICKETS where IDCLIENTE='112460';"

            Dim cn As New System.Data.SqlClient.SqlConnection
            Dim cmd As New System.Data.SqlClient.SqlCommand(strCommand, cn)
            Dim da As New System.Data.SqlClient.SqlDataAdapter

            da.SelectCommand = cmd

            cn.ConnectionString = strConectionstring

            cn.Open()

            Dim oRes As Integer = 0

            oRes = cmd.ExecuteScalar

            cn.Close()

        End Function

        ''' <summary>
        ''' Solictar la recogida
        ''' </summary>
        Public Function SolicitarRecogida(ByVal sTipo As String, ByRef sMensaje As String, ByVal sOrigen As String, Optional ByVal sQuienRecoge As String = "") As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2Client()
            Dim sMensaje2 As String
            sMensaje2 = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim Lenguaje As String = model.Lenguaje

                Dim sTipoTabla As String = ""
                Dim iResultado As eResultadoWCF

                Dim sTipoBoxes As String = ""

                ' The collecting party defaults to the logged-in customer's SAP code.
                If sQuienRecoge = "" Then
                    sQuienRecoge = model.Cliente.CLIENTESAP
                End If

                ' The requesting customer is always model.Cliente.CLIENTESAP, with organisation,
                ' channel and sector from model.AreaVenta. sTipoTabla, sMensaje2 and sTipoBoxes
                ' come back from the service.
                iResultado = proxyWS.ExecuteSolicitanteDestinatario(model.Cliente.CLIENTESAP, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR,
                                                                     sTipo, sTipoTabla, sMensaje2, Lenguaje, sOrigen, sTipoBoxes, sQuienRecoge)

                ' Order matters here. A "592" table type first sets the negative pickup text, but
                ' a successful result then overwrites it with the positive text, so the negative
                ' text reaches the caller only when the call also failed. For example, rwcfOK
                ' together with "592" still shows the positive message.
                If sTipoTabla = "592" Then
                    sMensaje2 = Resources.Strings.solicitar_recogida_negativa
                End If

                If iResultado = eResultadoWCF.rwcfOK Then
                    sMensaje2 = Resources.Strings.solicitar_recogida_positiva
                Else
                    EscribirEventLog("Error SAP: " & sMensaje2, "ServicioPedidos.SolicitarRecogida")
                End If

                proxyWS.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_solicitando_recogida, "ServicioPedidos.SolicitarRecogida")
                    SolicitarRecogida = eErrores.enumERROR

                    Return SolicitarRecogida

                End If

                SolicitarRecogida = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.SolicitarRecogida")

                SolicitarRecogida = eErrores.enumEXCEPCION

            Finally
                ' Assigned in the Finally, so the caller gets the last text on every path through
                ' the Try. After an exception it holds whatever the service had set, or the empty
                ' string.
                sMensaje = sMensaje2
                CerrarScreenPopup()
            End Try

            proxyWS = Nothing


        End Function

        ''' <summary>
        ''' Buscar si ya existe una recogida
        ''' </summary>
        Public Function BuscarRecogida(ByRef sPedidoRecogida As String, ByRef sMensaje As String, Optional sCliente As String = "") As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2Client()
            Dim sMensaje2 As String
            sMensaje2 = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim Lenguaje As String = model.Lenguaje

                Dim sTipoTabla As String = ""
                Dim iResultado As eResultadoWCF

                ' An empty sCliente means the logged-in customer.
                If sCliente = "" Then
                    sCliente = model.Cliente.CLIENTESAP
                End If

                ' sPedidoRecogida is handed to the service so the pickup order it finds can come
                ' back through the caller's ByRef variable.
                iResultado = proxyWS.ExecuteBuscarRecogida(sCliente, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR,
                                                           sTipoTabla, sMensaje2, sPedidoRecogida)

                If sTipoTabla = "592" Then
                    sMensaje2 = Resources.Strings.solicitar_recogida_negativa
                End If

                ' Success clears the message, so the "592" text above survives only when the
                ' search failed, and a successful caller gets an empty sMensaje.
                If iResultado = eResultadoWCF.rwcfOK Then
                    sMensaje2 = ""
                Else
                    EscribirEventLog("Error SAP: " & sMensaje2, "ServicioPedidos.BuscarRecogida")
                End If

                proxyWS.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_solicitando_recogida, "ServicioPedidos.BuscarRecogida")
                    BuscarRecogida = eErrores.enumERROR

                    Return BuscarRecogida

                End If

                BuscarRecogida = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BuscarRecogida")

                BuscarRecogida = eErrores.enumEXCEPCION

            Finally
                sMensaje = sMensaje2
                CerrarScreenPopup()
            End Try

            proxyWS = Nothing


        End Function

        ''' <summary>
        ''' Buscar if en número de recogidas realizadas en un solo día
        ''' </summary>
        Public Function BuscarNumRecogidas(ByRef sNumRecogidasRealizadas As String, ByRef sNumRecogidasDisponibles As String, ByRef sMensaje As String, Optional sCliente As String = "") As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2Client()
            Dim sMsg As String
            sMsg = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim Lenguaje As String = model.Lenguaje

                Dim sTipoTabla As String = ""
                Dim iResultado As eResultadoWCF

                If sCliente = "" Then
                    sCliente = model.Cliente.CLIENTESAP
                End If

                ' Both counts come back as strings through the caller's ByRef variables. The
                ' argument order differs from ExecuteBuscarRecogida: the message comes before
                ' sTipoTabla here.
                iResultado = proxyWS.ExecuteBuscarNumeroRecogidas(sCliente, model.AreaVenta.ORG_VENTA, model.AreaVenta.CANAL_DIST, model.AreaVenta.SECTOR,
                                                                   sMsg, sTipoTabla, sNumRecogidasRealizadas, sNumRecogidasDisponibles)

                ' On success the message is cleared, so the caller sees a non-empty sMensaje only
                ' after a failure.
                If iResultado = eResultadoWCF.rwcfOK Then
                    sMsg = ""
                Else
                    EscribirEventLog("Error SAP: " & sMsg, "ServicioPedidos.BuscarNumRecogidas")
                End If

                proxyWS.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_solicitando_recogida, "ServicioPedidos.BuscarNumRecogidas")
                    BuscarNumRecogidas = eErrores.enumERROR

                    Return BuscarNumRecogidas

                End If

                BuscarNumRecogidas = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BuscarNumRecogidas")

                BuscarNumRecogidas = eErrores.enumEXCEPCION

            Finally
                sMensaje = sMsg
                CerrarScreenPopup()
            End Try

            proxyWS = Nothing


        End Function

        Public Function BuscarTablaOMAErrores(ByRef oTabla As DataTable, ByRef sReturnNumber As String, ByRef ExportReturnMessage As String) As eErrores

            InstalaProxy()

            Dim proxyWS As New Cylarel.Midetec.Aplicacion.ServRefEnviarPedido.IwcfEnviarPedidoClient()
            Dim sMensaje As String
            sMensaje = ""

            Try

                ConfiguracionServicio(proxyWS)

                Dim sName As String = ""

                Dim cPedido As New clsPedido

                ' The service fills oTabla, sReturnNumber and ExportReturnMessage. sMensaje is
                ' never passed to this call, so the failure log line below carries only its
                ' prefix.
                Dim iResultado As eResultadoWCF = proxyWS.ExecuteObteberOMA_Errores(oTabla, sReturnNumber, ExportReturnMessage)

                If iResultado = eResultadoWCF.rwcfOK Then
                    ' On success the table is also kept in model.oTablaFormatoErrores for later
                    ' readers of the model. On failure the model keeps its previous table.
                    model.oTablaFormatoErrores = oTabla
                Else
                    EscribirEventLog("Error SAP: " & sMensaje, "ServicioPedidos.BuscarTablaOMAErrores")
                End If

                proxyWS.Close()

                If iResultado <> eResultadoWCF.rwcfOK Then

                    EscribirEventLog(Resources.Strings.error_grabando_pedido, "ServicioPedidos.BuscarTablaOMAErrores")
                    BuscarTablaOMAErrores = eErrores.enumERROR

                    Return BuscarTablaOMAErrores

                End If

                BuscarTablaOMAErrores = eErrores.enumOK

            Catch ex As Exception

                proxyWS.Abort()

                EscribirEventLog(ex.ToString, "ServicioPedidos.BuscarTablaOMAErrores")

                BuscarTablaOMAErrores = eErrores.enumEXCEPCION

            End Try

            proxyWS = Nothing

        End Function

    End Module

End Namespace
