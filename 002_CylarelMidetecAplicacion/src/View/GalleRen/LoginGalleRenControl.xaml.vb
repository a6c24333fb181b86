' Handles the customer login card. Pressing Enter runs IniciarSesion, which first clears the
' previous session's lists and sales-area fields in the late-bound DataContext. It then checks the
' code and password against the authentication WCF service. On success it copies the returned
' sales area into both the DataContext and the ModelLocator singleton, then switches the workflow.
' Connection failures are logged and mapped to an eErrores value (407, 403 or a general
' exception), and the outcome is shown in a message box. The public Login flag reports whether a
' login with sales-area data succeeded.
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.GalleRen
Partial Public Class LoginGalleRenControl
    Inherits UserControl


    ''' <summary>
    ''' Filled from the URLWebServiceBRIDAVIA setting in the constructor; stays empty when the
    ''' setting is missing or reading it throws.
    ''' </summary>
    Private sURLVALRIRIA As String = ""
    ''' <summary>
    ''' Created only when a URL was found, so it is Nothing otherwise.
    ''' </summary>
    Private oWS As ValriRia.Service1

    ''' <summary>
    ''' Set True after a login that returned sales-area data, and False when the returned data had
    ''' no sales organisation or carried an SAP message.
    ''' </summary>
    Public Login As Boolean = False


    ''' <summary>
    ''' Lets Enter submit the login; the Boolean result of IniciarSesion is discarded here.
    ''' </summary>
    Private Sub OnKeyDownHandler(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)
        If e.Key = Key.Enter Then
            Call IniciarSesion()
        End If
    End Sub


    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Try
            ' A missing or unreadable URLWebServiceBRIDAVIA setting is swallowed here; oWS then
            ' stays Nothing.
            sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings.Item("URLWebServiceBRIDAVIA")
        Catch ex As System.Exception
        End Try

        If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
            oWS = New ValriRia.Service1
            oWS.Url = sURLVALRIRIA
        End If

    End Sub


    ''' <summary>
    ''' Returns True only when a sales organisation came back with an empty SAP message and a
    ''' DataContext is present; DataContext members are resolved at run time.
    ''' </summary>
    Private Function IniciarSesion() As Boolean
        Dim errores As Enumeraciones.eErrores

        ' Previous session data is cleared before the call, so a failed attempt leaves these lists
        ' empty instead of showing the last customer's data.
        Me.DataContext.olistaclientesIM.clear()
        Me.DataContext.organizacionIM = ""
        Me.DataContext.canalIM = ""
        Me.DataContext.sectorim = ""

        Me.DataContext.olistaFacturasIM.clear()
        Me.DataContext.olistaalbaranes = Nothing
        Me.DataContext.olistafacturas = Nothing

        Me.DataContext.ListaPuntosBonos.clear()

        Dim oDatosCliente As New ClassLibraryAlroza.clsDatosCliente
        Dim password As String = txtClave.Password
        Dim iIP As String = Utilidades.comprobarip
        Dim oServicio As ServRefAutenticacion.IwcfAutenticacionClient
        Dim bError As Boolean = True
        Dim sMensaje As String = ""

        ' The code is trimmed and upper-cased, so " ab12 " is sent as "AB12"; the password is only
        ' trimmed, which keeps its case.
        oDatosCliente.CLIENTE = txtCodigo.Text.Trim.ToUpper
        oDatosCliente.PASSWORD = txtClave.Password.Trim

        Dim rw As Enumeraciones.eResultadoWCF


        ' bError starts True, so the body runs a single pass; Exit Do in the 407 and 403 branches
        ' leaves with errores already set.
        Do
            Try
                Dim Lang As String = Model.ModelLocator.GetInstance().Lenguaje

                ' INDOIMPORTS -> Obtencion de datos del cliente en SAP
                Utilidades.InstalaProxy(False, Nothing, Nothing)
                ' A new client is built for the call and closed right after it; the catch blocks
                ' abort it instead of closing it.
                oServicio = New ServRefAutenticacion.IwcfAutenticacionClient
                Utilidades.ConfiguracionServicio(oServicio)

                ' The service fills sMensaje, and the customer fields read later, such as
                ' ORGANIZACION_VENTAS and sMensajeSAP, come from oDatosCliente after this call.
                rw = oServicio.executeChequeaPasswordIM(sMensaje, oDatosCliente, Utilidades.comprobarip, String.Empty, String.Empty, String.Empty, "V")

                oServicio.Close()

                ' Any result other than rwcfOK counts as a rejected login; the SAP text is logged,
                ' but the user is later shown sMensajeSAP.
                If rw <> Enumeraciones.eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & sMensaje, "LoginGalleRenControl.IniciarSesion")
                    LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_autenticar_usuario, "LoginGalleRenControl.IniciarSesion")
                    errores = Enumeraciones.eErrores.enumERROR
                Else
                    errores = Enumeraciones.eErrores.enumOK
                End If
                bError = True

            Catch ex As System.Net.WebException
                LogAlroza.EscribirEventLog("Ex: " & ex.ToString, "LoginGalleRenControl.IniciarSesion")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""), "LoginGalleRenControl.IniciarSesion")
                oServicio.Abort()

                ' Proxy (407) and forbidden (403) errors are recognised only by those codes in the
                ' inner message, e.g. "...returned an error: (407)". They leave sMensaje
                ' unchanged, so the message box shows sMensajeSAP.
                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(407)") Then
                    errores = Enumeraciones.eErrores.enumERROR407
                    Exit Do
                End If
                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(403)") Then
                    errores = Enumeraciones.eErrores.enumERROR403
                    Exit Do
                End If

                ' Other web failures fall back to the localized connection-error text, which the
                ' message box then shows.
                LogAlroza.EscribirEventLog(ex.ToString, "LoginGalleRenControl.IniciarSesion")
                sMensaje = Aplicacion.Resources.Strings.error_conexion_servicio
                errores = Enumeraciones.eErrores.enumEXCEPCION
            Catch ex As System.ServiceModel.EndpointNotFoundException
                LogAlroza.EscribirEventLog("Ex: " & ex.ToString, "LoginGalleRenControl.IniciarSesion")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""), "LoginGalleRenControl.IniciarSesion")
                oServicio.Abort()

                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(407)") Then
                    errores = Enumeraciones.eErrores.enumERROR407
                    Exit Do
                End If
                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(403)") Then
                    errores = Enumeraciones.eErrores.enumERROR403
                    Exit Do
                End If

                LogAlroza.EscribirEventLog(ex.ToString, "LoginGalleRenControl.IniciarSesion")
                sMensaje = Aplicacion.Resources.Strings.error_conexion_servicio
                errores = Enumeraciones.eErrores.enumEXCEPCION
            Catch ex As System.ServiceModel.ProtocolException
                LogAlroza.EscribirEventLog("Ex: " & ex.ToString, "LoginGalleRenControl.IniciarSesion")
                LogAlroza.EscribirEventLog("Ex.InnerException: " & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ""), "LoginGalleRenControl.IniciarSesion")
                oServicio.Abort()

                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(407)") Then
                    errores = Enumeraciones.eErrores.enumERROR407
                    Exit Do
                End If
                If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message.Contains("(403)") Then
                    errores = Enumeraciones.eErrores.enumERROR403
                    Exit Do
                End If

                LogAlroza.EscribirEventLog(ex.ToString, "LoginGalleRenControl.IniciarSesion")
                sMensaje = Aplicacion.Resources.Strings.error_conexion_servicio
                errores = Enumeraciones.eErrores.enumEXCEPCION
            Catch ex As Exception
                ' oServicio can still be Nothing when the failure happens before the client
                ' exists, e.g. inside InstalaProxy.
                If oServicio IsNot Nothing Then oServicio.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "LoginGalleRenControl.IniciarSesion")

                sMensaje = ex.Message.Trim
                errores = Enumeraciones.eErrores.enumEXCEPCION
                bError = True
            Finally
                ' Runs on every outcome, so the screen popup is closed whether the call succeeded
                ' or threw.
                Utilidades.CerrarScreenPopup()
            End Try

        Loop Until bError = True


        oServicio = Nothing

        ' The message box shows sMensaje after an exception, otherwise sMensajeSAP from the
        ' returned customer data.
        If errores <> Enumeraciones.eErrores.enumOK Then

            MsgBox(If(errores = Enumeraciones.eErrores.enumEXCEPCION, sMensaje, oDatosCliente.sMensajeSAP))

        Else
            ' ConectadoIM is set as soon as the service returns OK, before the sales-area check
            ' below.
            Me.DataContext.ConectadoIM = True
        End If

        ' Success also needs a sales organisation and an empty SAP message, so an OK result
        ' without them returns False while ConectadoIM stays True.
        If Not String.IsNullOrEmpty(oDatosCliente.ORGANIZACION_VENTAS) And oDatosCliente.sMensajeSAP = "" Then

            If (Me.DataContext IsNot Nothing) Then

                Me.DataContext.CodigoIM = txtCodigo.Text
                Me.DataContext.organizacionIM = oDatosCliente.ORGANIZACION_VENTAS
                Me.DataContext.canalIM = oDatosCliente.CANAL_DISTRIBUCION
                Me.DataContext.sectorIM = oDatosCliente.SECTOR
                Me.DataContext.MailingIM = oDatosCliente.SMAILING

                ' The same values are also stored on the ModelLocator singleton, not only on this
                ' DataContext.
                Model.ModelLocator.GetInstance().CodigoIM = txtCodigo.Text
                Model.ModelLocator.GetInstance().organizacionIM = oDatosCliente.ORGANIZACION_VENTAS
                Model.ModelLocator.GetInstance().canalIM = oDatosCliente.CANAL_DISTRIBUCION
                Model.ModelLocator.GetInstance().sectorIM = oDatosCliente.SECTOR
                Model.ModelLocator.GetInstance().MailingIM = oDatosCliente.SMAILING

                Login = True ' no ocultamos la tarjeta

                ' Inputs are cleared only on success; a failed attempt keeps the typed code and
                ' password.
                txtCodigo.Text = ""
                txtClave.Password = ""

                Me.DataContext.CargaClientes()

                ' Forzamos a nuevo flujo
                If Model.ModelLocator.GetInstance().OldWorkflow = 0 Then
                    ' A stored value of 0 is treated as unset and becomes 1 before the switch. The
                    ' value is reset to 0 afterwards, so the next login also starts at 1 unless
                    ' something sets it in between.
                    Model.ModelLocator.GetInstance().OldWorkflow = 1

                End If
                Me.DataContext.changeworkflow(Model.ModelLocator.GetInstance().OldWorkflow)
                Model.ModelLocator.GetInstance().OldWorkflow = 0

                Return True

            End If


            ' Reached when DataContext is Nothing; Login keeps its earlier value in that case.
            Return False
        Else
            Login = False
            Return False
        End If

    End Function
End Class
End Namespace
