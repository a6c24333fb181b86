' Wraps each remote call the client makes for customer data: sign-in, temporary and changed
' passwords, sales-area and configuration fetches, saves of configuration, mailbox, conditions and
' favourites, and the upload of locally stored usage records. Most functions follow the same
' shape. They call InstalaProxy(False, ...), build a WCF client, apply ConfiguracionServicio, call
' Execute, and Close on success or Abort on any exception. They then map the eResultadoWCF result
' to eErrores: enumOK, enumERROR, or enumEXCEPCION for exceptions. The sign-in paths also return
' enumERRORPROXY and enumERRORCERTIFICADOS. The shared model singleton supplies the language,
' customer and sales area at call time and receives some results. Failures are written through
' LogAlroza, and some fetches also show the service message in a MessageBox.
Imports cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.LogicaAlroza
Imports System.IO
Imports System.Configuration
Imports System.Net
Imports System.Windows


Namespace Servicios
Module ServicioClientes

#Region "VARIABLES"
    ''' <summary>
    ''' One model instance shared by every function here. Its Cliente, AreaVenta, Lenguaje and
    ''' DatosConfig are read when each call runs, so they must already be populated. For example, if
    ''' AreaVenta is Nothing, the configuration saves throw inside their Try and return
    ''' enumEXCEPCION.
    ''' </summary>
    Private modelo As Aplicacion.Model.ModelLocator = Aplicacion.Model.ModelLocator.GetInstance()
#End Region

#Region "FUNCIONES PRIVADAS"

    ''' <summary>
    ''' Copies five fields from cOrigen onto cDestino; every other field of cDestino keeps the value
    ''' it had. Any exception, such as either argument being Nothing, is logged under this method's
    ''' name and rethrown to the caller.
    ''' </summary>
    Private Sub CopiarCamposClaseClienteDatos(ByRef cOrigen As clsClienteDatos, ByRef cDestino As clsClienteDatos)

        Try
            cDestino.CUSTOMERNO = cOrigen.CUSTOMERNO
            cDestino.ABTNR = cOrigen.ABTNR
            cDestino.PAFKT = cOrigen.PAFKT
            cDestino.NEW_MAIL = cOrigen.NEW_MAIL
            cDestino.MAILING = cOrigen.MAILING
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.CopiarCamposClaseClienteDatos")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The text the sign-in handlers look for "(407)" or "(403)" in: the inner exception's message or,
    ''' where there is none (an HTTP error status), the response's status in parentheses.
    ''' </summary>
    Private Function MensajeErrorWeb(ByVal exwe As WebException) As String
        ' Example: a WebException with no inner exception whose response is an HttpWebResponse
        ' with status 407 yields "(407)". With neither an inner exception nor an HTTP response,
        ' for instance on a timeout, the exception's own message is used, so it normally matches
        ' neither code and the callers end with enumEXCEPCION.
        Return If(exwe.InnerException IsNot Nothing, exwe.InnerException.Message, If(TypeOf exwe.Response Is HttpWebResponse, "(" & CInt(CType(exwe.Response, HttpWebResponse).StatusCode) & ")", exwe.Message))
    End Function

#End Region

#Region "FUNCIONES PUBLICAS"

    ''' <summary>
    ''' Signs in through the SOAP service at the UrlWsAlrozaSOAP setting, sending customer,
    ''' password, the customer type from the model and the current language. An rwcfOK result gives
    ''' enumOK and any other result gives enumERROR. Exceptions are classified by the
    ''' "(407)"/"(403)" text, or otherwise give enumEXCEPCION with a readable MensajeErrorSAP. If
    ''' the model's Cliente is Nothing, reading TIPO throws inside the Try and the result is
    ''' enumEXCEPCION.
    ''' </summary>
    Public Function Login(ByVal Cliente As String, ByVal Password As String, ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET, ByRef MensajeErrorSAP As String) As eErrores

        Utilidades.InstalaProxy(False, Nothing, Nothing)
        Dim rep As ServRefAutenticacion.IwcfAutenticacionClient
        ' Terminado starts True and no path clears it, so the loop body runs once.
        Dim Terminado As Boolean = True
        Do
            Try
                Dim edo As eResultadoWCF
                ' The language is taken from the model on each pass and sent with the credentials.
                Dim Lenguaje As String = modelo.Lenguaje
                Utilidades.InstalaProxy(False, Nothing, Nothing)

                Dim EntornoAppConfig As String = ConfigurationManager.AppSettings.Item("EntornoAppConfig")

                ' Lanzamos el servicio pasandole los parámetros
                edo = eResultadoWCF.rwcfKO
                ' This path takes its endpoint from the UrlWsAlrozaSOAP app setting on the SOAP
                ' proxy rather than through ConfiguracionServicio.
                Dim TSAPWebService As Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1 = New Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1()
                TSAPWebService.Url = ConfigurationManager.AppSettings.Item("UrlWsAlrozaSOAP")
                ' mode starts False and whatever it holds after the call is stored in
                ' VerPedidoRapido, so a call that does not set it leaves the flag False.
                Dim mode As Boolean = False
                edo = TSAPWebService.autenticarAlroza(Cliente, Password, modelo.Cliente.TIPO, CodigoRetorno, MensajeErrorSAP, Lenguaje, mode)
                modelo.VerPedidoRapido = mode

                ' Any result other than rwcfOK counts as a rejected sign-in. The SAP text filled
                ' by the call is logged, but the caller still receives MensajeErrorSAP as the
                ' service left it.
                If edo <> eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.Login")
                    LogAlroza.EscribirEventLog(Resources.Strings.error_autenticar_usuario, "ServicioClientes.Login")
                    Login = eErrores.enumERROR
                Else
                    Login = eErrores.enumOK
                End If
                Terminado = True
                Exit Do
            Catch exwe As WebException

                Dim sError As String = MensajeErrorWeb(exwe)
                LogAlroza.EscribirEventLog("Ex: " & exwe.ToString(), "ServicioClientes.login")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & sError, "ServicioClientes.login")
                If rep IsNot Nothing Then rep.Abort()
                ' The HTTP status is recognised by the text "(407)" or "(403)" in the inner
                ' exception message or, when there is none (an HTTP error status), by the
                ' response's status. Any other failure is reported as a connection error with
                ' enumEXCEPCION.
                If sError.Contains("(407)") Then
                    ' Exit Function still runs the Finally block, so the popup is closed on these
                    ' early returns too.
                    Login = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf sError.Contains("(403)") Then
                    Login = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(exwe.ToString(), "ServicioClientes.login")
                    ' The raw exception text is replaced with a resource string, so the caller
                    ' shows a connection message rather than the exception text.
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Login = eErrores.enumEXCEPCION
                End If
            Catch exep As ServiceModel.EndpointNotFoundException
                ' WCF wraps the transport failure here, so the HTTP status is looked for in the
                ' inner exception's message. For example, a message containing "(407) Proxy
                ' Authentication Required" maps to enumERRORPROXY.
                LogAlroza.EscribirEventLog("Ex: " & exep.ToString(), "ServicioClientes.login")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & exep.InnerException.Message, "ServicioClientes.login")
                If rep IsNot Nothing Then rep.Abort()
                If exep.InnerException.Message.Contains("(407)") Then
                    Login = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf exep.InnerException.Message.Contains("(403)") Then
                    Login = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(exep.ToString(), "ServicioClientes.login")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Login = eErrores.enumEXCEPCION
                End If
            Catch pex As ServiceModel.ProtocolException
                ' Same classification as the two handlers above, for protocol-level failures
                ' reported by WCF.
                LogAlroza.EscribirEventLog("Ex: " & pex.ToString(), "ServicioClientes.login")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & pex.InnerException.Message, "ServicioClientes.login")
                If rep IsNot Nothing Then rep.Abort()
                If pex.InnerException.Message.Contains("(407)") Then
                    Login = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf pex.InnerException.Message.Contains("(403)") Then
                    Login = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(pex.ToString(), "ServicioClientes.login")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Login = eErrores.enumEXCEPCION
                End If
            Catch ex As Exception
                If rep IsNot Nothing Then rep.Abort()
                LogAlroza.EscribirEventLog(ex.ToString(), "ServicioClientes.login")
                ' Unlike the network handlers, the exception's own message, trimmed, is handed
                ' back to the caller as the error text.
                MensajeErrorSAP = ex.Message.Trim
                Login = eErrores.enumEXCEPCION
                Terminado = True
            Finally
                ' Runs on every exit from the Try, including the Exit Do and each Exit Function,
                ' so the popup never stays open after a sign-in attempt.
                Utilidades.CerrarScreenPopup()
            End Try
        Loop Until Terminado
        rep = Nothing
    End Function

    ''' <summary>
    ''' Ophthalmologist sign-in through the ASMX service at URLWebServiceBRIDAVIA. Returns the same
    ''' eErrores codes as Login. On success the contact first name in modelo.DatosConfig is
    ''' overwritten with the returned NOMBRE.
    ''' </summary>
    Public Function LoginOFT(ByVal Cliente As String, ByVal Password As String, ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET, ByRef MensajeErrorSAP As String, ByRef EsVALTELOR As String) As eErrores
        ' Uses the same classification as Login, but returns from inside the loop on every path
        ' and never writes CodigoRetorno.
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim Terminado As Boolean = True
        ' The proxy is created once, before the loop, and configured inside it.
        Dim rep As New ValriRia.Service1
        Do
            Try
                rep.Url = ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
                Dim Lenguaje As String = modelo.Lenguaje
                Dim edo As eResultadoWCF
                Dim rVal As eErrores
                Utilidades.InstalaProxy(False, Nothing, Nothing)
                ' Timeout is in milliseconds, so a call waits up to 60 seconds before failing with
                ' a WebException, which then ends as enumEXCEPCION unless its text carries a 407
                ' or 403.
                rep.Timeout = 60000
                Dim objDatosCliente As New ValriRia.clsDatosCliente
                ' objDatosCliente is passed in empty and read after the call for EsVALTELOR and
                ' NOMBRE. The third argument is always an empty string.
                Dim rRet As ValriRia.clsRespuesta = rep.autenticar_OFTALMOLOGO(Cliente, Password, "", objDatosCliente)
                ' Concatenating with "" turns Nothing into an empty string, so EsVALTELOR is never
                ' Nothing after this line.
                EsVALTELOR = "" & objDatosCliente.EsVALTELOR
                ' The proxy is disposed before the result is examined; rRet and objDatosCliente
                ' already hold the returned values and are still used below.
                rep.Dispose()


                ' Val reads the leading number of sRetorno. For example, "0" and "" both give 0
                ' and count as success, while "4" or "04x" give 4 and count as a rejected sign-in.
                If Val(rRet.sRetorno) <> 0 Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.LoginOFT")
                    LogAlroza.EscribirEventLog(Resources.Strings.error_autenticar_usuario, "ServicioClientes.LoginOFT")
                    rVal = eErrores.enumERROR
                Else
                    ' Only on success is the contact first name in the model replaced. If
                    ' DatosConfig or DIRECCIONCONTACTO is Nothing, this throws and the result is
                    ' enumEXCEPCION.
                    modelo.DatosConfig.DIRECCIONCONTACTO.FIRSTNAME = objDatosCliente.NOMBRE
                    rVal = eErrores.enumOK
                End If
                Terminado = True
                Return rVal
            Catch exwe As WebException

                Dim sError As String = MensajeErrorWeb(exwe)
                LogAlroza.EscribirEventLog("Ex: " & exwe.ToString(), "ServicioClientes.LoginOFT")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & sError, "ServicioClientes.LoginOFT")
                ' Abort drops the pending request before the status is classified.
                rep.Abort()
                If sError.Contains("(407)") Then
                    Return eErrores.enumERRORPROXY
                ElseIf sError.Contains("(403)") Then
                    Return eErrores.enumERRORCERTIFICADOS
                Else
                    LogAlroza.EscribirEventLog(exwe.ToString(), "ServicioClientes.LoginOFT")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Return eErrores.enumEXCEPCION
                End If
            Catch exep As ServiceModel.EndpointNotFoundException
                LogAlroza.EscribirEventLog("Ex: " & exep.ToString(), "ServicioClientes.LoginOFT")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & exep.InnerException.Message, "ServicioClientes.LoginOFT")
                rep.Abort()
                If exep.InnerException.Message.Contains("(407)") Then
                    Return eErrores.enumERRORPROXY
                ElseIf exep.InnerException.Message.Contains("(403)") Then
                    Return eErrores.enumERRORCERTIFICADOS
                Else
                    LogAlroza.EscribirEventLog(exep.ToString(), "ServicioClientes.LoginOFT")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Return eErrores.enumEXCEPCION
                End If
            Catch pex As ServiceModel.ProtocolException
                LogAlroza.EscribirEventLog("Ex: " & pex.ToString(), "ServicioClientes.LoginOFT")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & pex.InnerException.Message, "ServicioClientes.LoginOFT")
                rep.Abort()
                If pex.InnerException.Message.Contains("(407)") Then
                    Return eErrores.enumERRORPROXY
                ElseIf pex.InnerException.Message.Contains("(403)") Then
                    Return eErrores.enumERRORCERTIFICADOS
                Else
                    LogAlroza.EscribirEventLog(pex.ToString(), "ServicioClientes.LoginOFT")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    Return eErrores.enumEXCEPCION
                End If
            Catch ex As Exception
                rep.Abort()
                LogAlroza.EscribirEventLog(ex.ToString(), "ServicioClientes.LoginOFT")
                ' The raw exception message, trimmed, becomes the error text for the caller.
                MensajeErrorSAP = ex.Message.Trim
                Terminado = True
                Return eErrores.enumEXCEPCION
            Finally
                Utilidades.CerrarScreenPopup()
            End Try
        Loop Until Terminado
        rep = Nothing
    End Function
    ''' <summary>
    ''' Devuelve codigo de error si error o bien OK si es correcto.
    ''' </summary>
    ''' <param name="Cliente">Parametro de entrada con el valor del cliente</param>
    ''' <param name="Password">Parametro de entrada con el valor de password</param>
    ''' <param name="CodigoRetorno">Parametro de salida con algun valor de retorno oportuno</param>
    ''' <param name="MensajeErrorSAP">Parametro de salida con algun valor de retorno oportuno</param>
    ''' <returns>codigo error o bien OK si devuelve correcto</returns>
    ''' <remarks>Toda la funcion esta metida en un bucle.<br/>
    ''' Si se sale con "exit do" el usuario o password son incorrectos<br/>
    ''' Se reinciara con errores de conexion con el servidor.</remarks>
    Public Function Login_old(ByVal Cliente As String, ByVal Password As String, ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET, ByRef MensajeErrorSAP As String) As eErrores

        ' A first InstalaProxy(False, ...) runs before the loop. A second one, InstalaProxy(True,
        ' ...), runs only from the 407 handler.
        Utilidades.InstalaProxy(False, Nothing, Nothing)
        Dim Terminado As Boolean = True
        Dim rep As ServRefAutenticacion.IwcfAutenticacionClient = Nothing
        Do
            Try

                Dim edo As eResultadoWCF
                Dim Lenguaje As String = modelo.Lenguaje
                ' A fresh client is built on every pass, so a retry after a proxy install opens a
                ' new channel instead of reusing the aborted one.
                rep = New ServRefAutenticacion.IwcfAutenticacionClient
                Utilidades.ConfiguracionServicio(rep)
                edo = rep.Execute(Cliente, Password, modelo.Cliente.TIPO, CodigoRetorno, MensajeErrorSAP, Lenguaje)
                ' Close is reached only after Execute returned; any exception skips it and the
                ' handlers call Abort instead, which tears down a faulted channel without the
                ' graceful close that could itself throw.
                rep.Close()

                If edo <> eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.Login")
                    LogAlroza.EscribirEventLog(Resources.Strings.error_autenticar_usuario, "ServicioClientes.Login")
                    Login_old = eErrores.enumERROR
                Else
                    Login_old = eErrores.enumOK
                End If
                Terminado = True
            Catch exep As ServiceModel.EndpointNotFoundException
                ' Abort is needed because a channel left faulted by the failed call cannot be
                ' closed normally.
                rep.Abort()
                ' On a 407 the call is retried only if InstalaProxy(True, ...) returns True.
                ' Continue Do goes to Loop Until with Terminado False, so a new client is built
                ' with the proxy just installed. There is no retry count: it repeats for as long
                ' as each 407 is followed by InstalaProxy returning True.
                If exep.InnerException.Message.Contains("(407)") Then
                    Terminado = False
                    If Utilidades.InstalaProxy(True, Nothing, Nothing) Then
                        Continue Do
                    Else
                        Terminado = True
                    End If
                End If
                ' Reached for every endpoint failure other than a retried 407, including a 407
                ' where InstalaProxy returned False; Terminado is True here, so the loop ends.
                LogAlroza.EscribirEventLog(exep.ToString(), "ServicioClientes.login")
                MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                Login_old = eErrores.enumEXCEPCION
            Catch ex As Exception
                ' Any other exception ends the loop with the trimmed exception message as the
                ' error text.
                rep.Abort()
                LogAlroza.EscribirEventLog(ex.ToString(), "ServicioClientes.login")
                MensajeErrorSAP = ex.Message.Trim
                Login_old = eErrores.enumEXCEPCION
                Terminado = True
            End Try

        Loop Until Terminado
        rep = Nothing

    End Function

    ''' <summary>
    ''' Returns the whole stream as text and leaves the stream where it was. It saves the position,
    ''' reads from 0 to the end, then restores it. For example, after Serialize writes 512 bytes the
    ''' position is 512; the text is read from byte 0 and the position is set back to 512.
    ''' StreamReader decodes as UTF-8 unless a byte-order mark says otherwise.
    ''' </summary>
    Private Function memStream2String(ByVal memStream As IO.MemoryStream) As String
        Dim pos As Long = memStream.Position
        Dim strReader As IO.StreamReader

        memStream.Position = 0
        strReader = New IO.StreamReader(memStream)
        memStream2String = strReader.ReadToEnd()
        memStream.Position = pos
    End Function

    ''' <summary>
    ''' Fetches the customer list for delegado. listaCliente and mensageErrorSap go to Execute,
    ''' which can fill them. A non-OK result gives enumERROR, and any exception aborts the channel
    ''' and gives enumEXCEPCION.
    ''' </summary>
    Function getCustomerList(ByVal delegado As String, ByRef listaCliente As List(Of Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA), ByRef CodigoRetorno As String, ByRef mensageErrorSap As String) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefGetCustomerList.IwcfGetCustomerListClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            Utilidades.ConfiguracionServicio(rep)
            edo = rep.Execute(delegado, listaCliente, mensageErrorSap)
            ' Close only after a completed Execute; an exception from Close itself lands in the
            ' Catch and the channel is aborted.
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.CambioPassword")
                LogAlroza.EscribirEventLog(Resources.Strings.error_cambiando_password & " " & Resources.Strings.codigo_de_retorno & CodigoRetorno.ToString, "ServicioClientes.CambioPassword")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            ' Abort rather than Close, since the channel may be faulted after the failed call.
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "getCustomerList.login")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function
    ''' <summary>
    ''' Deveuelve codigo de error si error o bien OK si es correcto.
    ''' </summary>
    ''' <param name="Cliente">Parametro de entrada con el valor del cliente</param>
    ''' <param name="Password">Parametro de entrada con el valor de password</param>
    ''' <param name="NuevaPassword">Parametro de entrada con el valor de la nueva password</param>
    ''' <param name="CodigoRetorno">Parametro de salida con el valor de la nueva password</param>
    ''' <returns>Codigo de error o bien OK.</returns>
    ''' <remarks>En el caso de que el servicio falle, no se reinvocara al servicio.</remarks>
    Public Function CambioPassword(ByVal Cliente As String, ByVal Password As String, ByVal NuevaPassword As String, ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefCambiarPassword.IwcfCambiarPasswordClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            Utilidades.ConfiguracionServicio(rep)
            ' Both the current and the new password go in one call. CodigoRetorno is written by
            ' the service and appears in the failure log.
            edo = rep.Execute(Cliente, Password, NuevaPassword, CodigoRetorno, MensajeErrorSAP)
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.CambioPassword")
                LogAlroza.EscribirEventLog(Resources.Strings.error_cambiando_password & " " & Resources.Strings.codigo_de_retorno & CodigoRetorno.ToString, "ServicioClientes.CambioPassword")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            ' An exception ends the change with enumEXCEPCION and no retry; the caller's
            ' CodigoRetorno keeps whatever Execute wrote before failing, if anything.
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.login")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function
    ''' <summary>
    ''' Devuelve si ok (varios datos de area de venta u el mensaje de error si lo hubiera).
    ''' </summary>
    ''' <param name="cClienteAreaVenta">Parametro de entrada-salida con los datos del area de venta del usuario, logo de la empresa y generales configurados. Si error en servicio, se deveura en el parametro de salida <paramref name="cClienteAreaVenta"/></param>
    ''' <returns>Codigo de error o bien OK si te devuelve los datos de vuelta.</returns>
    Public Function getAreaVenta(ByRef cClienteAreaVenta As clsClienteAreaVenta) As eErrores
        ' Refreshes the sales-area data in cClienteAreaVenta from the service. A non-OK result is
        ' logged, shown to the user and returned as enumERROR.
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefAreaVenta.IwcfRecuperarAreaVentaClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            ' Both news lists are emptied before the call, so if the call fails they stay empty
            ' instead of holding entries from an earlier load.
            cClienteAreaVenta.listNOTICIAS.Clear()
            cClienteAreaVenta.listTEXTONOTICIAS.Clear()
            Utilidades.ConfiguracionServicio(rep)
            ' Execute receives the same object and fills it with the sales-area data.
            edo = rep.Execute(cClienteAreaVenta, MensajeErrorSAP)
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.getAreaVenta")
                ' MessageBox.Show is modal, so Close and the return wait until the user dismisses
                ' the SAP message.
                MessageBox.Show(MensajeErrorSAP)
            End If
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_ha_obtenido_el_area_venta, "ServicioClientes.getAreaVenta")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.getAreaVenta")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function

    ''' <summary>
    ''' Fetches area and customer configuration data in one WCF call that fills both ByRef objects;
    ''' the sales organisation and channel are read from the model but not sent.
    ''' </summary>
    Function getDatosClienteIntegrados_New(ByRef cClienteAreaVenta As clsClienteAreaVenta, ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegradoClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim ksort As String = modelo.AreaVenta.ORG_VENTA
            Dim dsort As String = modelo.AreaVenta.CANAL_DIST

            ' Execute receives both objects and fills them; on a non-OK result the SAP message is
            ' logged and shown before the channel is closed.
            edo = rep.Execute(cClienteAreaVenta, cClienteDatosConfig, MensajeErrorSAP)
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.getDatosClienteIntegrados")
                MessageBox.Show(MensajeErrorSAP)
            End If
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_han_obtenido_datos_configuracion_cliente, "ServicioClientes.getDatosClienteIntegrados")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.getDatosClienteIntegrados")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function

    ''' <summary>
    ''' Calls the test service once with an empty sPlaca. The value in edo and any exception are
    ''' both discarded, and the function assigns no result, so every caller receives the default
    ''' value of eErrores.
    ''' </summary>
    Public Function getTestAlroza() As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefTestWSAlroza.IwcfTestWSAlrozaClient
        Dim MensajeErrorSAP As String = ""
        Try

            Dim sPlaca As String = ""
            Dim edo As eErrores
            edo = rep.Execute(sPlaca)
        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Fetches area and customer data through the SOAP service at UrlWsAlrozaSOAP, sending only
    ''' CLIENTE and CUSTOMERNO from the inputs. The service objects are converted to the local types
    ''' by an XML round trip that replaces both ByRef arguments with new objects. Exceptions in the
    ''' SOAP part are swallowed, so the result depends on edo alone. For example, if the call
    ''' returns rwcfOK and the conversion then throws, the result is still enumOK with one or both
    ''' arguments unchanged.
    ''' </summary>
    Function getDatosClienteIntegrados(ByRef cClienteAreaVenta As clsClienteAreaVenta, ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegradoClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim ksort As String = modelo.AreaVenta.ORG_VENTA
            Dim dsort As String = modelo.AreaVenta.CANAL_DIST
            Dim EntornoAppConfig As String = ConfigurationManager.AppSettings.Item("EntornoAppConfig")


            ' edo starts as rwcfKO, so a failure before the service answers is reported as
            ' enumERROR rather than enumOK.
            edo = eResultadoWCF.rwcfKO
            Try
                Dim TSAPWebService As Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1 = New Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1()
                TSAPWebService.Url = ConfigurationManager.AppSettings.Item("UrlWsAlrozaSOAP")
                Try
                    ' Each stage is logged with a millisecond timestamp ("yyyy-MM-dd
                    ' HH:mm:ss.fff") so the time spent downloading, building serializers and
                    ' converting can be compared in the log.
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados inicia Autenticacio" & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    Dim CAV As New WSAlrozaSOAP.clsClienteAreaVenta
                    Dim CCD As New WSAlrozaSOAP.clsClienteDatos
                    CAV.CLIENTE = cClienteAreaVenta.CLIENTE
                    CCD.CUSTOMERNO = cClienteDatosConfig.CUSTOMERNO
                    Try
                        ' This call with Nothing arguments has its exceptions ignored, and its
                        ' result is overwritten by the next call.
                        edo = TSAPWebService.obtenerDatosClienteIntegrado(Nothing, Nothing, MensajeErrorSAP)
                    Catch ex1 As Exception
                    End Try
                    ' The conversion below serializes CAV and CCD as they stand after this call,
                    ' so the data the call places in them is what reaches the caller's objects.
                    edo = TSAPWebService.obtenerDatosClienteIntegrado(CAV, CCD, MensajeErrorSAP)
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi descarrega dades " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados inici serializes WS " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    ' Two serializers per class are needed: one reads the service proxy type, the
                    ' other builds the local entity type of the same name.
                    Dim serAV As New Xml.Serialization.XmlSerializer(GetType(WSAlrozaSOAP.clsClienteAreaVenta))
                    Dim serCD As New Xml.Serialization.XmlSerializer(GetType(WSAlrozaSOAP.clsClienteDatos))
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi serializes WS" & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados inici serializes Alroza " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    Dim serAV1 As New Xml.Serialization.XmlSerializer(GetType(clsClienteAreaVenta))
                    Dim serCD1 As New Xml.Serialization.XmlSerializer(GetType(clsClienteDatos))
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi serializes Alroza" & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados inici conversio objecte 1 " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    Dim m As New System.IO.MemoryStream()

                    ' The service object is written as XML into memory, then read back as text so
                    ' its namespace can be changed.
                    serAV.Serialize(m, CAV)
                    Dim sstring As String = ""
                    sstring = memStream2String(m)
                    sstring = sstring.Replace(" xmlns=""http://tempuri.org/""", "")
                    m = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(sstring))
                    ' Deserialize returns Object, and the assignment to the typed ByRef argument
                    ' relies on late conversion; a root element that does not match throws here
                    ' and is swallowed, leaving cClienteAreaVenta unchanged.
                    cClienteAreaVenta = serAV1.Deserialize(m)
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi conversio objecte 1 " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados inici conversio objecte 2 " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    Dim msd As New System.IO.MemoryStream()
                    ' Same round trip for the customer data: serialize, strip the default
                    ' namespace, re-encode as UTF-8 and deserialize into the local type.
                    serCD.Serialize(msd, CCD)
                    sstring = memStream2String(msd)
                    sstring = sstring.Replace(" xmlns=""http://tempuri.org/""", "")
                    msd = New System.IO.MemoryStream(System.Text.Encoding.UTF8.GetBytes(sstring))
                    ' cClienteAreaVenta has already been replaced by this point, so a failure here
                    ' leaves the two arguments out of step with each other.
                    cClienteDatosConfig = serCD1.Deserialize(msd)
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi conversio objecte 2 " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                    m.Dispose()
                    msd.Dispose()
                    LogAlroza.EscribirEventLog("getdatosclienteintegrados fi Autenticacio " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
                Catch ex1 As Exception

                End Try

            Catch ex As Exception

            End Try


            ' Only edo decides the result, whatever happened in the swallowed conversion above.
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_han_obtenido_datos_configuracion_cliente, "ServicioClientes.getDatosClienteIntegrados")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            ' Reached only by failures outside the inner Try blocks, such as ConfiguracionServicio
            ' throwing.
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.getDatosClienteIntegrados")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function

    Private Function copiaObjetos(ByVal ObjetoOrigen As Object, ByRef ObjetoDestino As Object) As Boolean
        Dim prueba As New clsClienteAreaVenta
        Dim prueba2 As WSAlrozaSOAP.clsClienteAreaVenta = ObjetoOrigen
        For Each pi As System.Reflection.PropertyInfo In ObjetoOrigen.GetType().GetProperties()

        Next

    End Function

    ''' <summary>
    ''' Copies each public property of source onto the target property with the same name, when the
    ''' source one can be read and the target one written. Properties missing on the target are
    ''' skipped. Nothing happens unless both objects are non-Nothing.
    ''' </summary>
    Private Function copiaPropiedadesObjetos(ByVal source As Object, ByRef target As Object) As Boolean
        If (Not target Is Nothing And Not source Is Nothing) Then
            Dim targetType As Type = target.[GetType]()
            Dim sourceType As Type = source.[GetType]()
            For Each sourceProperty As Object In sourceType.GetProperties()
                ' sourceProperty and targetProperty are typed Object, so CanRead, CanWrite,
                ' GetValue and SetValue are resolved at run time.
                Dim targetProperty As Object = targetType.GetProperty([sourceProperty].Name)
                ' AndAlso keeps CanWrite from being read on a Nothing targetProperty; the inner
                ' And evaluates both flags.
                If ((Not targetProperty Is Nothing) _
                            AndAlso ((sourceProperty.CanRead _
                            And targetProperty.CanWrite))) Then
                    Dim valorOrigen As Object = sourceProperty.GetValue(source, Nothing)
                    ' The value is assigned as is, so reference-type property values end up shared
                    ' between source and target. A type that does not fit the target property
                    ' makes SetValue throw.
                    targetProperty.SetValue(target, valorOrigen, Nothing)
                End If
            Next
        End If
    End Function
    Private Function CloneSerializer(ByVal source As Object) As Object

    End Function
    Private Function CopyObject(ByVal source As Object) As Object


    End Function


    ''' <summary>
    ''' Reads the customer configuration into cClienteDatosConfig for the model's sales organisation
    ''' and distribution channel. A non-OK result is logged, shown and returned as enumERROR.
    ''' </summary>
    Function getDatosConfiguracionCliente(ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefRecuperarDatosOptica.IwcfRecuperarDatosOpticaClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            Utilidades.ConfiguracionServicio(rep)

            ' The model's AreaVenta must be set; these two values are sent with the request as the
            ' last two arguments.
            Dim ksort As String = modelo.AreaVenta.ORG_VENTA
            Dim dsort As String = modelo.AreaVenta.CANAL_DIST

            edo = rep.Execute(cClienteDatosConfig, MensajeErrorSAP, ksort, dsort)
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioClientes.getDatosConfiguracionCliente")
                ' Modal box, so the channel stays open until the user closes it.
                MessageBox.Show(MensajeErrorSAP)
            End If
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_no_se_han_obtenido_datos_configuracion_cliente, "ServicioClientes.getDatosConfiguracion")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.getDatosConfiguracion")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function
    ''' <summary>
    ''' Devuelve si ok (varios datos de area de venta u el mensaje de error si lo hubiera).
    ''' </summary>
    ''' <param name="cClienteAreaVenta">Parametro de entrada-salida con los datos del area de venta del usuario, logo de la empresa y generales configurados. Si error en servicio, se deveura en el parametro de salida <paramref name="cClienteAreaVenta"/></param>
    ''' <returns>Codigo de error o bien OK si te devuelve los datos de vuelta.</returns>
    Public Function getDestinatarios(ByRef cClienteAreaVenta As clsClienteAreaVenta) As eErrores
        ' Reloads the delivery destinations into cClienteAreaVenta; unlike getAreaVenta, a non-OK
        ' result is only logged, not shown.
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefDestinosMerc.IwcfDestinosMercClient
        Dim MensajeErrorSAP As String = ""
        Dim edo As eResultadoWCF
        Try
            ' The destinations list is emptied before the call, so a failed call leaves it empty
            ' rather than holding the previous destinations.
            cClienteAreaVenta.listDESTINATARIOS.Clear()
            Utilidades.ConfiguracionServicio(rep)
            edo = rep.Execute(cClienteAreaVenta, MensajeErrorSAP)
            rep.Close()

            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_cargando_destinatarios, "ServicioClientes.getDestinatarios")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.getDestinatarios")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function


    ''' <summary>
    ''' Saves the customer configuration. The key fields are taken from the model, so whatever the
    ''' caller put in them is replaced.
    ''' </summary>
    Function GuardarDatosConfiguracionCliente(ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefGuardarDatosOptica.IwcfGuardarDatosOpticaClient
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim MensajeErrorSap As String = Nothing
            ' These four assignments change the caller's object itself, so the caller sees the
            ' model's customer, organisation, channel and option afterwards.
            cClienteDatosConfig.CUSTOMERNO = modelo.Cliente.CLIENTESAP
            cClienteDatosConfig.ORGANIZACION = modelo.AreaVenta.ORG_VENTA
            cClienteDatosConfig.CANAL = modelo.AreaVenta.CANAL_DIST
            cClienteDatosConfig.OPCION = modelo.AreaVenta.OPCION
            ' MensajeErrorSap starts as Nothing and only the service can fill it; it is appended
            ' to the log on a non-OK result.
            Dim edo As eResultadoWCF = rep.Execute(cClienteDatosConfig, MensajeErrorSap)


            rep.Close()
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_guardando_datos_configuracion & " - SAP: " & MensajeErrorSap, "ServicioPedidos.GuardarDatosConfiguracionCliente")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioPedidos.GuardarDatosConfiguracionCliente")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function
    ''' <summary>
    ''' Llama al servicio (servidor sap) para que modifique los datos de correo del my_buzon
    ''' </summary>
    ''' <param name="cClienteDatosConfig">Datos necesarios para el update en servidor sap</param>
    ''' <returns>Codigo de error o bien OK si devuelve correcto.</returns>
    ''' <remarks>Se puede mirar de fusionar el GuardarDatosConfiguracionCliente i esta.<br/>
    ''' El importante es el destino del update (servidor sap)..</remarks>
    Function GuardarDatosMiBuzon(ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        ' Same key overwrite as GuardarDatosConfiguracionCliente, but sent to the mailbox service
        ' together with the current language.
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefGuardarMailMiBuzon.IwcfGuardarMailMiBuzonClient
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim MensajeErrorSap As String = Nothing
            cClienteDatosConfig.CUSTOMERNO = modelo.Cliente.CLIENTESAP
            cClienteDatosConfig.ORGANIZACION = modelo.AreaVenta.ORG_VENTA
            cClienteDatosConfig.CANAL = modelo.AreaVenta.CANAL_DIST
            cClienteDatosConfig.OPCION = modelo.AreaVenta.OPCION
            ' The model's language is sent with the data.
            Dim edo As eResultadoWCF = rep.Execute(cClienteDatosConfig, MensajeErrorSap, modelo.Lenguaje)


            rep.Close()
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_guardando_datos_configuracion & " - SAP: " & MensajeErrorSap, "ServicioClientes.GuardarDatosMiBuzon")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioPedidos.GuardarDatosMiBuzon")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing


    End Function
    ''' <summary>
    ''' Saves the accepted conditions through its own service with the same key overwrite, except
    ''' that OPCION is always "RE" instead of the model's option.
    ''' </summary>
    Function GuardarDatosAceptarCondiciones(ByRef cClienteDatosConfig As clsClienteDatos) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefGuardarAceptarCondicionesRecogida.IwcfGuardarAceptarCondicionesRecogidaClient
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim MensajeErrorSap As String = Nothing
            cClienteDatosConfig.CUSTOMERNO = modelo.Cliente.CLIENTESAP
            cClienteDatosConfig.ORGANIZACION = modelo.AreaVenta.ORG_VENTA
            cClienteDatosConfig.CANAL = modelo.AreaVenta.CANAL_DIST
            ' Fixed value; the model's OPCION is ignored for this save.
            cClienteDatosConfig.OPCION = "RE"
            Dim edo As eResultadoWCF = rep.Execute(cClienteDatosConfig, MensajeErrorSap, modelo.Lenguaje)


            rep.Close()
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_guardando_datos_configuracion & " - SAP: " & MensajeErrorSap, "ServicioClientes.GuardarDatosMiBuzon")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioPedidos.GuardarDatosMiBuzon")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing


    End Function

    ''' <summary>
    ''' Asks the service whether the given customer is allowed this exception; the answer is True
    ''' only when the call completes and returns True.
    ''' </summary>
    Public Function bMiraSiPermiteFalloEnClickOnce(ByVal sCliente As String) As Boolean
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefPermiteFalloClickOnce.IwcfPermiteFalloClickOnceClient
        ' Preset to False so that any exception, caught below, yields False.
        bMiraSiPermiteFalloEnClickOnce = False
        Try
            Utilidades.ConfiguracionServicio(rep)
            ' Execute returns the Boolean answer directly; there is no eResultadoWCF mapping here.
            bMiraSiPermiteFalloEnClickOnce = rep.Execute(sCliente)
            rep.Close()
        Catch ex As Exception
            ' The exception is not logged; the channel is aborted and the preset False is
            ' returned.
            rep.Abort()
        End Try


        rep = Nothing


    End Function


    ''' <summary>
    ''' Saves the favourites list through the configuration service's favourites method, after
    ''' stamping the model's customer and sales area onto cClienteAraVenta.
    ''' </summary>
    Public Function GuardarFavoritos(ByVal cClienteAraVenta As clsClienteAreaVenta, ByVal listaFavoritos As List(Of clsFavoritos), ByVal bPasarAClientes As Boolean) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefGuardarDatosOptica.IwcfGuardarDatosOpticaClient
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim MensajeErrorSap As String = Nothing
            ' Customer, organisation, channel and sector come from the model, replacing whatever
            ' the caller set.
            cClienteAraVenta.CLIENTE = modelo.Cliente.CLIENTE
            cClienteAraVenta.ORG_VENTA = modelo.AreaVenta.ORG_VENTA
            cClienteAraVenta.CANAL_DIST = modelo.AreaVenta.CANAL_DIST
            cClienteAraVenta.SECTOR = modelo.AreaVenta.SECTOR

            ' bPasarAClientes is passed through unchanged; MensajeErrorSap is filled only by the
            ' service.
            Dim edo As eResultadoWCF = rep.ExecuteGuardarFavoritos(cClienteAraVenta, listaFavoritos, MensajeErrorSap, bPasarAClientes)


            rep.Close()
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_guardando_datos_configuracion & " - SAP: " & MensajeErrorSap, "ServicioPedidos.GuardarDatosConfiguracionCliente")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioPedidos.GuardarDatosConfiguracionCliente")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function

    ''' <summary>
    ''' Changes a pop-up news item for the customer. The result maps the same way as the other
    ''' saves.
    ''' </summary>
    Public Function ModificarNoticiaEmergente(ByVal cClienteAraVenta As clsClienteAreaVenta, ByVal sNoticia As String, ByVal smensaje As String) As eErrores
        Utilidades.InstalaProxy(False, Nothing, Nothing)

        Dim rep As New ServRefModNoticiaEmergente.IwcfModNoticiaEmergenteClient
        Try
            Utilidades.ConfiguracionServicio(rep)

            Dim MensajeErrorSap As String = Nothing
            cClienteAraVenta.CLIENTE = modelo.Cliente.CLIENTE
            cClienteAraVenta.ORG_VENTA = modelo.AreaVenta.ORG_VENTA
            cClienteAraVenta.CANAL_DIST = modelo.AreaVenta.CANAL_DIST
            cClienteAraVenta.SECTOR = modelo.AreaVenta.SECTOR

            ' Only three values reach the service: the news identifier, the CLIENTESAP of the
            ' passed object and the message text.
            Dim edo As eResultadoWCF = rep.Execute(sNoticia, cClienteAraVenta.CLIENTESAP, smensaje)


            rep.Close()
            If edo <> eResultadoWCF.rwcfOK Then
                LogAlroza.EscribirEventLog(Resources.Strings.error_modificando_noticia_emergente & " - SAP: " & MensajeErrorSap, "ServicioClientes.ModificarNoticiaEmergente")
                Return eErrores.enumERROR
            Else
                Return eErrores.enumOK
            End If
        Catch ex As Exception
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioPedidos.ModificarNoticiaEmergente")
            Return eErrores.enumEXCEPCION
        End Try

        rep = Nothing
    End Function

    ''' <summary>
    ''' Asks the authentication service to create a temporary password. It uses the same
    ''' network-error classification as Login, and the loop body runs once because Terminado is
    ''' never cleared. CodigoRetorno, MensajeErrorSAP and sEmailCliente are passed ByRef to the
    ''' service call, which can fill them.
    ''' </summary>
    Public Function CreaPwdTemporal(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIP As String, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String, ByRef sEmailCliente As String) As eErrores

        Utilidades.InstalaProxy(False, Nothing, Nothing)
        Dim Terminado As Boolean = True
        Dim rep As ServRefAutenticacion.IwcfAutenticacionClient = Nothing
        Do
            Try

                Dim edo As eResultadoWCF
                ' The address sent is the one sDameIPLocal returns for this machine, not the sIP
                ' argument.
                Dim sIPSalida As String = sDameIPLocal()

                ' Nothing or "" falls back to the model's language. sIdioma is ByVal, so the
                ' caller's variable is not changed.
                If String.IsNullOrEmpty(sIdioma) Then sIdioma = modelo.Lenguaje

                Utilidades.InstalaProxy(False, Nothing, Nothing)

                rep = New ServRefAutenticacion.IwcfAutenticacionClient
                Utilidades.ConfiguracionServicio(rep)
                ' The model's Mode is sent along with the request.
                edo = rep.ExecuteCreaPwdTemporal(sUsuario, sPwd, sClienteSAP, sIPSalida, CodigoRetorno, MensajeErrorSAP, sIdioma, sEmailCliente, modelo.Mode)
                rep.Close()

                If edo <> eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error en el servicio: " & MensajeErrorSAP, "ServicioClientes.CreaPwdTemporal")
                    CreaPwdTemporal = eErrores.enumERROR
                Else
                    CreaPwdTemporal = eErrores.enumOK
                End If
                Terminado = True
            Catch exwe As WebException

                ' Same status extraction as Login: inner message, else "(status)", else the
                ' exception message.
                Dim sError As String = MensajeErrorWeb(exwe)
                LogAlroza.EscribirEventLog("Ex: " & exwe.ToString(), "ServicioClientes.CreaPwdTemporal")
                rep.Abort()
                If sError.Contains("(407)") Then
                    CreaPwdTemporal = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf sError.Contains("(403)") Then
                    CreaPwdTemporal = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(exwe.ToString(), "ServicioClientes.CreaPwdTemporal")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    CreaPwdTemporal = eErrores.enumEXCEPCION
                End If
            Catch exep As ServiceModel.EndpointNotFoundException
                LogAlroza.EscribirEventLog("Ex: " & exep.ToString(), "ServicioClientes.CreaPwdTemporal")
                rep.Abort()
                ' A 407 or 403 in the wrapped message ends the call with the matching code and no
                ' further attempt.
                If exep.InnerException.Message.Contains("(407)") Then
                    CreaPwdTemporal = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf exep.InnerException.Message.Contains("(403)") Then
                    CreaPwdTemporal = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(exep.ToString(), "ServicioClientes.CreaPwdTemporal")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    CreaPwdTemporal = eErrores.enumEXCEPCION
                End If
            Catch pex As ServiceModel.ProtocolException
                LogAlroza.EscribirEventLog("Ex: " & pex.ToString(), "ServicioClientes.CreaPwdTemporal")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & pex.InnerException.Message, "ServicioClientes.CreaPwdTemporal")
                rep.Abort()
                If pex.InnerException.Message.Contains("(407)") Then
                    CreaPwdTemporal = eErrores.enumERRORPROXY
                    Exit Function
                ElseIf pex.InnerException.Message.Contains("(403)") Then
                    CreaPwdTemporal = eErrores.enumERRORCERTIFICADOS
                    Exit Function
                Else
                    LogAlroza.EscribirEventLog(pex.ToString(), "ServicioClientes.CreaPwdTemporal")
                    MensajeErrorSAP = Resources.Strings.error_conexion_servicio
                    CreaPwdTemporal = eErrores.enumEXCEPCION
                End If
            Catch ex As Exception
                rep.Abort()
                LogAlroza.EscribirEventLog(ex.ToString(), "ServicioClientes.CreaPwdTemporal")
                ' The trimmed exception text goes back to the caller as the error message.
                MensajeErrorSAP = ex.Message.Trim
                CreaPwdTemporal = eErrores.enumEXCEPCION
                Terminado = True
            Finally
                ' Always closes the popup, including on the Exit Function paths above.
                Utilidades.CerrarScreenPopup()
            End Try

        Loop Until Terminado
        rep = Nothing

    End Function

    ''' <summary>
    ''' Uploads every row of the local REGISTRO_USOS table in one call, translating screen and use
    ''' names to codes, and deletes the rows only after the service accepts them. Several paths
    ''' return without assigning a result and yield the default value of eErrores: no database file,
    ''' an empty table, a non-SQLite setting, or any error while reading, since the inner Catch is
    ''' empty.
    ''' </summary>
    Function EnviarRegistroUsos() As eErrores

        Utilidades.InstalaProxy(False, Nothing, Nothing)
        Dim rep As New ServRefAutenticacion.IwcfAutenticacionClient
        Try
            Utilidades.ConfiguracionServicio(rep)
            Dim cSQLite As Aplicacion.Model.clsSQLite
            Dim MensajeErrorSAP As String = ""
            Dim edo As eResultadoWCF


            ' Only "SQLite" is handled. Any other value leaves cSQLite Nothing, so the ExisteBD
            ' check throws and that exception is swallowed below.
            Dim BaseDatosLocal = ConfigurationManager.AppSettings.Item("BaseDatosLocal")
            cSQLite = Nothing
            Try
                Select Case BaseDatosLocal
                    Case "SQLite"
                        cSQLite = New Aplicacion.Model.clsSQLite(modelo.Cliente.CLIENTE)
                    Case Else
                        LogAlroza.EscribirEventLog(Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.EnviarRegistroUsos")
                End Select

                If cSQLite.ExisteBD Then
                    cSQLite.Conectar()
                    Dim comando As String

                    ' Every row is read; there is no filter, so all pending usage records are sent
                    ' together.
                    comando = "SELECT * FROM REGISTRO_USOS"
                    Dim reader As SQLite.SQLiteDataReader = cSQLite.EjecutarConsulta(comando)

                    ' With no rows the database is closed and the function returns at once,
                    ' without a remote call.
                    If reader.HasRows Then
                        Dim LinReg As clsRegistroUsos
                        Dim Lista As New List(Of clsRegistroUsos)
                        While reader.Read
                            LinReg = New clsRegistroUsos
                            With LinReg
                                ' Concatenating with "" turns a NULL (DBNull) column into an empty
                                ' string. A column missing from the table makes the indexer throw,
                                ' which ends the whole upload through the empty Catch.
                                .sCLIENTE = "" & reader("CLIENTE")
                                .sTOKEN_REGISTRO = "" & reader("TOKEN_REGISTRO")
                                .dFECHA = "" & reader("FECHA")
                                .dFECHA_INICIO = "" & reader("FECHA_INICIO")
                                .dFECHA_FIN = "" & reader("FECHA_FIN")
                                .sFECHA_OFERTA = "" & reader("FECHA_OFERTA")
                                .sFUNCION = "" & reader("FUNCION")
                                .sMAC = "" & reader("MAC")
                                .sMENSAJE_ERROR = "" & reader("MENSAJE_ERROR")
                                .sORGANIZACION = "" & reader("ORGANIZACION")
                                .sPANTALLA = "" & reader("PANTALLA")
                                .sRESULTADO_ERROR = "" & reader("RESULTADO_ERROR")
                                .sTRAZAS_ERROR = "" & reader("TRAZAS_ERROR")
                                .sUSO = "" & reader("USO")
                                .sVERSION_ALROZA = "" & reader("VERSION_ALROZA")
                                .sVERSION_WINDOWS = "" & reader("VERSION_WINDOWS")
                                .C_VAR_0 = "" & reader("C_VAR_0")
                                .C_VAR_1 = "" & reader("C_VAR_1")
                                .C_VAR_2 = "" & reader("C_VAR_2")
                                .C_VAR_3 = "" & reader("C_VAR_3")
                                .C_VAR_4 = "" & reader("C_VAR_4")
                                .C_VAR_5 = "" & reader("C_VAR_5")

                                'pasar pantalla a numero
                                Select Case "" & .sPANTALLA.ToUpper
                                    Case "LOGIN", "LOGIN LORSAREX"
                                        .sPANTALLA = "0"
                                    Case "INICIO"
                                        .sPANTALLA = "1"
                                    Case "PEDIDO", "REALIZAR PEDIDO"
                                        .sPANTALLA = "2"
                                    Case "PEDIDOS REALIZADOS"
                                        .sPANTALLA = "3"
                                    Case "RECETAS GUARDADAS"
                                        .sPANTALLA = "5"
                                    Case "CONFIGURACION"
                                        .sPANTALLA = "6"
                                    Case "GALLEREN"
                                        .sPANTALLA = "7"
                                    Case "MAINVIEW"
                                        .sPANTALLA = "8"
                                End Select

                                ' Use names are matched upper-cased and exactly, so spaces count.
                                ' Any unlisted name gets "999" in front of its original text; for
                                ' example, "Abrir ayuda" becomes "999Abrir ayuda", keeping its
                                ' case.
                                Select Case "" & .sUSO.ToUpper
                                    Case "INICIO APLICACION"
                                        .sUSO = "0.0"
                                    Case "INICIO APLICACION LORSAREX"
                                        .sUSO = "0.1"
                                    Case "BUSQUEDA PEDIDOS INICIAL"
                                        .sUSO = "1.1"
                                    Case "VER CATALOGO "
                                        .sUSO = "2.1"
                                    Case "GUARDAR RECETA"
                                        .sUSO = "2.2"
                                    Case "IMPRIMIR PEDIDO"
                                        .sUSO = "2.3"
                                    Case "ENVIAR PEDIDO PASO1"
                                        .sUSO = "2.4.1"
                                    Case "ENVIAR PEDIDO PASO2"
                                        .sUSO = "2.4.2"
                                    Case "ENVIAR PEDIDO ERROR"
                                        .sUSO = "2.4.3"
                                    Case "ACEPTA CAMBIO PRODUCTO"
                                        .sUSO = "2.4.4"
                                    Case "RECHAZA CAMBIO PRODUCTO"
                                        .sUSO = "2.4.5"
                                    Case "ENVIAR PEDIDO REVISION PASO1"
                                        .sUSO = "2.5.1"
                                    Case "ENVIAR PEDIDO REVISION PASO2"
                                        .sUSO = "2.5.2"
                                    Case "GUARDAR EN CESTA"
                                        .sUSO = "2.6"
                                    Case "GUARDAR EN CESTA PASO 1"
                                        .sUSO = "2.6.1"
                                    Case "GUARDAR EN CESTA PASO2", "GUARDAR EN CESTA PASO 2"
                                        .sUSO = "2.6.2"
                                    Case "ACTUALIZAR"
                                        .sUSO = "2.7"
                                    Case "ENVIAR PEDIDO REVISION"
                                        .sUSO = "2.8"
                                    Case "DUPLICAR"
                                        .sUSO = "2.9"
                                    Case "FORMASYESPESORES.BISELADORREMOTO.INICIAR"
                                        .sUSO = "2.10"
                                    Case "FORMASYESPESORES.BISELADORREMOTO.IMPORTAR"
                                        .sUSO = "2.11"
                                    Case "FORMASYESPESORES.BISELADORREMOTO.ULTIMA"
                                        .sUSO = "2.12"
                                    Case "FORMASYESPESORES.BISELADORREMOTO.GUARDAR"
                                        .sUSO = "2.13"
                                    Case "JALMENIA"
                                        .sUSO = "2.14"
                                    Case "BUSQUEDA PEDIDOS"
                                        .sUSO = "3.1"
                                    Case "BUSQUEDA RECETAS"
                                        .sUSO = "5.1"
                                    Case "BOTON RECARGA OFERTA"
                                        .sUSO = "6.1"
                                    Case "ENTRA EN BONOS"
                                        .sUSO = "7.1"
                                    Case "ENTRA EN ESTADISTICAS"
                                        .sUSO = "7.2"
                                    Case "ENTRA EN FACTURACION"
                                        .sUSO = "7.3"
                                    Case "ENTRA EN MICUENTA"
                                        .sUSO = "7.4"
                                    Case "CERRAR ALROZA"
                                        .sUSO = "8.1"
                                    Case "ERROR BORRA LOGS ANTIGUOS"
                                        .sUSO = "8.2"
                                    Case "MAXIMIZA ALROZA"
                                        .sUSO = "8.3"
                                    Case "NORMALIZA ALROZA"
                                        .sUSO = "8.4"
                                    Case "MINIMIZA ALROZA"
                                        .sUSO = "8.5"
                                    Case "SALIR DE ALROZA"
                                        .sUSO = "8.6"
                                    Case "SUGERENCIAS"
                                        .sUSO = "8.7"
                                    Case "CONTACTO ALROZA"
                                        .sUSO = "8.8"
                                    Case "TUTORIALES ALROZA"
                                        .sUSO = "8.9"

                                    Case Else
                                        .sUSO = "999" & .sUSO
                                End Select
                            End With
                            ' Each translated row is added to the single list that is sent below.
                            Lista.Add(LinReg)
                        End While
                        ' The database is closed before the remote call, so it is not held open
                        ' while waiting on the network.
                        cSQLite.Cerrar()


                        ' All rows go to the service in one call; there is no batching, whatever
                        ' the number of rows.
                        edo = rep.executeGuardaRegistroUsos(MensajeErrorSAP, Lista)


                        rep.Close()
                        ' On rejection the rows stay in the table, so they are sent again on the
                        ' next call together with any new ones.
                        If edo <> eResultadoWCF.rwcfOK Then
                            LogAlroza.EscribirEventLog("Error guardando registro usos en SAP- SAP: " & MensajeErrorSAP, "ServicioClientes.EnviarRegistroUsos")
                            EnviarRegistroUsos = eErrores.enumERROR
                        Else
                            ' The table is emptied only after the service returned rwcfOK.
                            cSQLite.Conectar()


                            comando = "DELETE FROM REGISTRO_USOS"
                            cSQLite.EjecutarComando(comando)
                            cSQLite.Cerrar()
                            EnviarRegistroUsos = eErrores.enumOK
                        End If
                    Else
                        cSQLite.Cerrar()
                        Exit Function
                    End If
                End If
            Catch ex1 As Exception

            End Try
        Catch ex As Exception
            ' Only failures outside the inner Try reach here, such as building or configuring the
            ' client; those give enumEXCEPCION.
            rep.Abort()
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioClientes.EnviarRegistroUsos")
            EnviarRegistroUsos = eErrores.enumEXCEPCION
        End Try

        rep = Nothing

    End Function

#End Region

End Module
End Namespace
