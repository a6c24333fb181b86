' Checks a customer's credentials by showing a wait window that runs the login service, then maps
' the returned BAPI code either to a normal return or to a specific login exception. Two entry
' points share this flow. They differ in which service they request and in whether the
' password-reset code is accepted. Every exception, including those raised here, is written to the
' event log and rethrown to the caller.
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Model

Namespace ViewModel
''' <summary>
''' MóduloViewModel para operaciones del login (Validación del usuario y contraseña)
''' </summary>
''' 
Module ViewModelLogin


    Public Sub Login(ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET, ByRef MensajeErrorSAP As String)

        Try

            Dim MsgEspera As String = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_login
            ' The {0} placeholder in the wait-message template is filled with CLIENTE from the
            ' client held by the ModelLocator instance.
            MsgEspera = MsgEspera.Replace("{0}", Model.ModelLocator.GetInstance.Cliente.CLIENTE)
            ' The Select below reads CodigoRetorno after this call, so the code relies on the wait
            ' window setting it. The other arguments are left blank or Nothing for this service.
            Utilidades.AbrirVentanaEspera(eServicios.eLogin, MsgEspera, CodigoRetorno, MensajeErrorSAP, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            Select Case CodigoRetorno
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK
                    Exit Select

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta
                    Throw New ExcepcionClaveIncorrecta()

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoExiste
                    Throw New ExcepcionUsuarioInexistente()

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetBloqueado
                    Throw New ExcepcionUsuarioBloqueado()

                ' A must-reset-password result counts as a successful login here. The caller still
                ' receives the code through CodigoRetorno.
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_DebeReiniciarContraseña
                    Exit Select
                ' Any code not listed above ends up as the generic ExcepcionErrorLogin.
                Case Else
                    Throw New ExcepcionErrorLogin()

            End Select

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "ViewModelLogin.Login")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Login, but it runs eLoginOFT. DebeReiniciarContraseña has no case here, so it
    ''' falls to Case Else and throws ExcepcionErrorLogin.
    ''' </summary>
    Public Sub LoginOFT(ByRef CodigoRetorno As eRetBAPI_CUSTOMER_CHECKPASS_INET, ByRef MensajeErrorSAP As String)

        Try

            Dim MsgEspera As String = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_login
            MsgEspera = MsgEspera.Replace("{0}", Model.ModelLocator.GetInstance.Cliente.CLIENTE)
            Utilidades.AbrirVentanaEspera(eServicios.eLoginOFT, MsgEspera, CodigoRetorno, MensajeErrorSAP, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            Select Case CodigoRetorno
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK
                    Exit Select

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta
                    Throw New ExcepcionClaveIncorrecta()

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoExiste
                    Throw New ExcepcionUsuarioInexistente()

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetBloqueado
                    Throw New ExcepcionUsuarioBloqueado()

                Case Else
                    Throw New ExcepcionErrorLogin()

            End Select

        Catch ex As Exception
            ' The log entry uses the same source name as Login, so the event log does not show
            ' which of the two entry points failed.
            LogAlroza.EscribirEventLog(ex.ToString, "ViewModelLogin.Login")
            Throw ex
        End Try

    End Sub

End Module
End Namespace
