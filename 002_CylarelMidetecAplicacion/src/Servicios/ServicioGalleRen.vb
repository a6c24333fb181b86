' Wraps six calls to a ValriRia.Service1 web service proxy. Each call takes its query fields from
' one clsDatosObtenerFacturasIM and returns the remote response through a ByRef parameter. Every
' function installs the proxy, creates and points the client, and logs a start entry. It then
' calls the remote method, logs an end entry and maps the outcome to eErrores. The only shared
' state is the ModelLocator singleton, which supplies the current language. Three statistics
' functions send just the month and year of each date as strings. ObtenerListaFacturas sends both
' dates whole.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Configuration
Namespace Servicios
    ''' <summary>
    ''' Each function builds a new Service1 proxy and points it at the appSettings key
    ''' "URLWebServiceBRIDAVIA". It sets a 300000 ms timeout and overwrites oDatos.sIdioma with the
    ''' current language, so the caller's object is changed. It returns enumOK once the remote call
    ''' returns and enumEXCEPCION if anything inside the Try throws; the content of the response is
    ''' not inspected.
    ''' </summary>
    Friend Module ServicioGalleRen
        ''' <summary>
        ''' Shared singleton; only model.Lenguaje is read from it in this module.
        ''' </summary>
        Private model As ModelLocator = ModelLocator.GetInstance
        '-----------------------------------------------------------------------------------------------------
        ' Descripcion:      Busqueda de la lista de facturas
        ' Entrada:          oDatos con los datos de la consulta
        ' Salida            oLista lista con las facturas
        '-----------------------------------------------------------------------------------------------------
        Public Function ObtenerListaFacturas(ByRef oLista() As ValriRia.clsFactura, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            ' An empty or Nothing sTipoFactura (VB compares Nothing as equal to "") only shows a
            ' modal message. The function then goes on and sends the query with that value.
            If oDatos.sTipoFactura = "" Then
                MsgBox("Falta el tipo de búsqueda")
            End If
            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvBuscarTodoFacturas As New ValriRia.Service1
            ' The endpoint is read from the same appSettings key in all six functions, so that one
            ' setting decides where every query goes.
            srvBuscarTodoFacturas.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try
                LogAlroza.EscribirEventLog("Empieza la busqueda de casos", "ServicioPedidos.ObtenerListaCasos")

                ' 300000 ms is five minutes. If the request runs longer, the proxy throws and the
                ' Catch returns enumEXCEPCION.
                srvBuscarTodoFacturas.Timeout = 300000
                ' The caller's sIdioma is replaced before the call, so the service always receives
                ' the model's language and the caller's oDatos keeps that value afterwards.
                oDatos.sIdioma = model.Lenguaje
                ' Fourteen positional arguments, with the two dates sent as DateTime values;
                ' reordering them would send values to the wrong parameters. oLista is assigned
                ' only if the call returns, so after an exception the caller's array is left as it
                ' was.
                oLista = srvBuscarTodoFacturas.BuscarListaFacturas(oDatos.sClienteManager, oDatos.sSolicitante, oDatos.org_ventas, oDatos.sCanal, oDatos.sSector, oDatos.dFechaInicio, oDatos.dFechaFin, oDatos.sTipoFactura, oDatos.sAlbaran, oDatos.sPedido, oDatos.sReferencia, oDatos.sFactura, oDatos.sIP, oDatos.sIdioma)

                srvBuscarTodoFacturas = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de facturas", "ServicioGalleRen.ObtenerListaFacturas")

            Catch ex As Exception
                ' Abort cancels any request still pending on the proxy before the exception is
                ' logged.
                srvBuscarTodoFacturas.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.ObtenerListaFacturas")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvBuscarTodoFacturas = Nothing

            Return eErrAvisoEsp
        End Function
        '-----------------------------------------------------------------------------------------------------
        Public Function CalcularConsumo(ByRef oRespuesta As ValriRia.respuestaListaFacturas, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvPendienteFacturar As New ValriRia.Service1

            srvPendienteFacturar.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try
                LogAlroza.EscribirEventLog("Empieza la busqueda de albaranes", "ServicioPedidos.CalcularConsumo")
                srvPendienteFacturar.Timeout = 300000
                oDatos.sIdioma = model.Lenguaje
                ' Sends sSolicitante before sClienteManager, the reverse of ObtenerListaFacturas,
                ' and passes no dates or document filters. oRespuesta is replaced only when the
                ' call returns.
                oRespuesta = srvPendienteFacturar.BuscarPendienteFacturar(oDatos.sSolicitante, oDatos.sClienteManager, oDatos.org_ventas, oDatos.sCanal, oDatos.sSector, oDatos.sIP, oDatos.sIdioma)

                srvPendienteFacturar = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de albaranes", "ServicioGalleRen.CalcularConsumo")

            Catch ex As Exception
                srvPendienteFacturar.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.CalcularConsumo")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvPendienteFacturar = Nothing

            Return eErrAvisoEsp
        End Function
        '-----------------------------------------------------------------------------------------------------
        Public Function BuscarEstadisticas(ByRef oRespuesta As ValriRia.clsRespuestaEstadisticas, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvEstadisticas As New ValriRia.Service1

            srvEstadisticas.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try
                LogAlroza.EscribirEventLog("Empieza la busqueda de estadísticas", "ServicioGalleRen.BuscarEstadisticas")

                srvEstadisticas.Timeout = 300000
                oDatos.sIdioma = model.Lenguaje

                Dim sAnyoFin As String = ""
                Dim sMesFin As String = ""
                Dim sAnyoIni As String = ""
                Dim sMesIni As String = ""

                ' Only month and year leave this function, and the day of each date is dropped.
                ' For example, a start in March and an end in November give sMesIni "3" and
                ' sMesFin "11", with no leading zero.
                sMesIni = oDatos.dFechaInicio.Month.ToString
                sAnyoIni = oDatos.dFechaInicio.Year.ToString
                sMesFin = oDatos.dFechaFin.Month.ToString
                sAnyoFin = oDatos.dFechaFin.Year.ToString

                ' Same remote method and the same arguments as BuscarEstadisticasConsumo below;
                ' the two functions differ only in their log text.
                oRespuesta = srvEstadisticas.BuscarEstadisticasConsumos(oDatos.sClienteManager, oDatos.org_ventas, sMesIni, sAnyoIni, sMesFin, sAnyoFin, oDatos.sIP, oDatos.sIdioma)

                srvEstadisticas = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de albaranes", "ServicioGalleRen.BuscarEstadisticas")

            Catch ex As Exception
                srvEstadisticas.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.BuscarEstadisticas")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvEstadisticas = Nothing

            Return eErrAvisoEsp
        End Function
        '-----------------------------------------------------------------------------------------------------
        Public Function BuscarEstadisticasServicio(ByRef oRespuesta As ValriRia.clsRespuestaEstadisticaServicio, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvEstadisticas As New ValriRia.Service1

            srvEstadisticas.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try

                LogAlroza.EscribirEventLog("Empieza la busqueda de estadísticas", "ServicioGalleRen.BuscarEstadisticasServicio")

                srvEstadisticas.Timeout = 300000
                oDatos.sIdioma = model.Lenguaje

                Dim sAnyoFin As String = ""
                Dim sMesFin As String = ""
                Dim sAnyoIni As String = ""
                Dim sMesIni As String = ""

                ' Month and year are taken as in BuscarEstadisticas. An unset DateTime field is
                ' still sent, as month "1" and year "1".
                sMesIni = oDatos.dFechaInicio.Month.ToString
                sAnyoIni = oDatos.dFechaInicio.Year.ToString
                sMesFin = oDatos.dFechaFin.Month.ToString
                sAnyoFin = oDatos.dFechaFin.Year.ToString

                ' This remote method returns a clsRespuestaEstadisticaServicio rather than the
                ' clsRespuestaEstadisticas of the two consumption functions.
                oRespuesta = srvEstadisticas.BuscarEstadisticasServicio(oDatos.sClienteManager, oDatos.org_ventas, sMesIni, sAnyoIni, sMesFin, sAnyoFin, oDatos.sIP, oDatos.sIdioma)

                srvEstadisticas = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de albaranes", "ServicioGalleRen.BuscarEstadisticasServicio")

            Catch ex As Exception
                ' As in the other functions, the proxy is aborted and the error logged; oRespuesta
                ' keeps the value it had on entry.
                srvEstadisticas.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.BuscarEstadisticasServicio")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvEstadisticas = Nothing

            Return eErrAvisoEsp
        End Function
        '-----------------------------------------------------------------------------------------------------
        Public Function BuscarEstadisticasConsumo(ByRef oRespuesta As ValriRia.clsRespuestaEstadisticas, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvEstadisticas As New ValriRia.Service1

            srvEstadisticas.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try
                LogAlroza.EscribirEventLog("Empieza la busqueda de estadísticas consumo", "ServicioGalleRen.BuscarEstadisticasConsumo")

                srvEstadisticas.Timeout = 300000
                oDatos.sIdioma = model.Lenguaje

                Dim sAnyoFin As String = ""
                Dim sMesFin As String = ""
                Dim sAnyoIni As String = ""
                Dim sMesIni As String = ""

                sMesIni = oDatos.dFechaInicio.Month.ToString
                sAnyoIni = oDatos.dFechaInicio.Year.ToString
                sMesFin = oDatos.dFechaFin.Month.ToString
                sAnyoFin = oDatos.dFechaFin.Year.ToString

                ' Produces the same request as BuscarEstadisticas, so either function returns the
                ' same clsRespuestaEstadisticas for the same oDatos.
                oRespuesta = srvEstadisticas.BuscarEstadisticasConsumos(oDatos.sClienteManager, oDatos.org_ventas, sMesIni, sAnyoIni, sMesFin, sAnyoFin, oDatos.sIP, oDatos.sIdioma)

                srvEstadisticas = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de estadísticas consumo", "ServicioGalleRen.BuscarEstadisticasConsumo")

            Catch ex As Exception
                srvEstadisticas.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.BuscarEstadisticasConsumo")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvEstadisticas = Nothing

            Return eErrAvisoEsp
        End Function
        '-----------------------------------------------------------------------------------------------------
        Public Function BuscarDetallesPuntosBonos(ByRef oLista As ValriRia.respuestaListaDetallePuntosBonos, ByVal oDatos As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim sMsg As String
            Dim srvListaPuntosBonos As New ValriRia.Service1
            srvListaPuntosBonos.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")

            sMsg = ""
            Try
                LogAlroza.EscribirEventLog("Empieza la busqueda de Puntos-Bono", "ServicioGalleRen.BuscarDetallesPuntosBonos")

                srvListaPuntosBonos.Timeout = 300000
                oDatos.sIdioma = model.Lenguaje

                ' Only one invoice number is sent; the dates, sSolicitante and sTipoFactura in
                ' oDatos play no part in this query.
                Dim sFactura As String = oDatos.sFactura

                ' Here oLista is a single response object, not an array as in
                ' ObtenerListaFacturas, and it is replaced only when the call returns.
                oLista = srvListaPuntosBonos.BuscarListaDetallePuntosBonos(oDatos.sClienteManager, sFactura, oDatos.org_ventas, oDatos.sCanal, oDatos.sSector, oDatos.sIP, oDatos.sIdioma)

                srvListaPuntosBonos = Nothing
                eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                LogAlroza.EscribirEventLog("Acabada la busqueda de Puntos-Bono", "ServicioGalleRen.BuscarDetallesPuntosBonos")

            Catch ex As Exception
                srvListaPuntosBonos.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioGalleRen.BuscarDetallesPuntosBonos")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvListaPuntosBonos = Nothing

            Return eErrAvisoEsp
        End Function

    End Module

End Namespace
