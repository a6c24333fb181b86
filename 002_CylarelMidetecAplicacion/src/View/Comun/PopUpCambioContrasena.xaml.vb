Imports LensWidget

Namespace View.Comun

    Public Class PopUpCambioContrasena

        ''' <summary>
        ''' Read only by ClaveAgente, where it is trimmed and stripped of leading zeros.
        ''' </summary>
        Public CLIENTE As String
        Public CLAVE_ACTUAL As String
        Private viewModel As ViewModel.ViewModelPopupMail
        ''' <summary>
        ''' Stays False unless the password-change service returns 0, so the caller can tell a
        ''' completed change from a cancel or failure.
        ''' </summary>
        Public bResultado As Boolean
        Public Sub New()
            Me.InitializeComponent()
        End Sub

        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            Me.viewModel = Me.DataContext
            ' Focus goes to the new-password box because the current password is already filled in
            ' for the user.
            txtNuevaClave.Focus()
        End Sub

        Private Sub Grid_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            Me.DragMove()
        End Sub

        Private Sub btnClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
            bResultado = False
            Me.Close()
        End Sub

        Private Sub btnCambiarClave_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            Dim lRet As Integer
            ' Reset first so that every early exit below reports failure.
            bResultado = False
            Try
                Dim szPopError As String = ""
                ' Only goes ahead when at least one of the three password boxes has text; if all
                ' are blank, nothing happens and no message is shown.
                If CambiarClave() = True Then
                    ' Ahora es obligatorio que confirme la clave
                    If txtNuevaClave.Password.Trim <> txtConfirmarClave.Password.Trim Then
                        MsgBox(Aplicacion.Resources.Strings.error_caracteres_diferentes_clave_acceso, MsgBoxStyle.Exclamation)
                        bResultado = False
                        Exit Sub
                    End If

                    ' No se puede usar la misma clave del cliente que la del agente
                    If txtNuevaClave.Password.ToString().ToUpper().Trim() = txtClaveActual.Password.ToString().ToUpper().Trim() Then
                        MsgBox(Aplicacion.Resources.Strings.error_clave_no_puede_ser_misma, MsgBoxStyle.Exclamation)
                        bResultado = False

                        Exit Sub
                    End If

                    Dim clave As String = ""
                    ' The current password the window holds (Login fills in the one just signed in with).
                    clave = txtClaveActual.Password
                    ' Sends the client's CLIENTESAP with the trimmed current and new passwords,
                    ' and the result code comes back in lRet, where 0 means the change was
                    ' accepted.
                    Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.eCambioPassword, Aplicacion.Resources.Strings.ventana_espera_cambio_clave, lRet, szPopError, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, _
                                                          Model.ModelLocator.GetInstance.Cliente.CLIENTESAP, clave.Trim, txtNuevaClave.Password.Trim, Nothing, "", "", "", Nothing, Nothing, False, _
                                                          Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)
                    If lRet <> 0 Then
                        ' SAP error codes get their own message, and any other non-zero code gets
                        ' the generic change-password error.
                        If Modulos.Utilidades.EsErrorSAP(lRet) Then
                            szPopError = Modulos.Utilidades.GetMensajeErrorSAP(lRet)
                        Else
                            szPopError = Aplicacion.Resources.Strings.error_cambiando_password
                        End If

                        MsgBox(szPopError, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                    Else
                        bResultado = True
                        Me.Close()
                    End If
                End If

            Catch ex As Exception
                ' Any exception ends here, including the one CambiarClave rethrows, so the user
                ' sees a generic message, the details go to the event log, and bResultado stays
                ' False.
                MsgBox(Aplicacion.Resources.Strings.error_autenticar_usuario, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.error_cambiando_password)
                Modulos.LogAlroza.EscribirEventLog("Error al cambiar la clave." & ex.ToString, "btnCambiarClave_Click")
            End Try
        End Sub

        ''' <summary>
        ''' Builds "*" plus the first and last characters of CLIENTE once its leading zeros are
        ''' removed, then a number taken from the clock, e.g. "00012345" at 14h on 5 March gives
        ''' "*15" plus 14-4+3=13, so "*1513".
        ''' </summary>
        Private Function ClaveAgente() As String
            Dim s As String
            Dim salt As Integer
            s = ""
            s = "*"
            Dim szCliente As String = If(CLIENTE, "").Trim()
            'si el informado usuario no esta avto rellena con ceros por delante.
            If Not String.IsNullOrEmpty(szCliente) Then
                While szCliente.Length > 0 AndAlso szCliente.Substring(0, 1) = "0"
                    szCliente = szCliente.Substring(1, szCliente.Length - 1)
                End While
                If szCliente.Length > 0 Then s = s & szCliente.Substring(0, 1)
            End If

            ' If CLIENTE is empty or all zeros, szCliente is "" here, so the result is just "*"
            ' plus the salt.
            If szCliente.Length > 0 Then s = s & szCliente.Substring(szCliente.Length - 1, 1)

            salt = Val(Format(Now(), "HH"))
            salt = salt - Val(Format(DateAdd(DateInterval.Day, -1, Now()), "dd"))
            salt = salt + Val(Format(Now(), "MM"))
            ' The hour minus yesterday's day of the month plus the month can be negative (e.g.
            ' 0-31+1), so the absolute value is kept, which gives a value from 0 to 34.
            salt = Math.Abs(salt)

            s = s & salt.ToString
            Return s
        End Function

        Private Function CambiarClave() As Boolean
            Try
                ' And evaluates all three checks, and the result is True unless every box is
                ' blank; any exception is logged and then rethrown to the caller.
                Return ((txtClaveActual.Password.Trim = "") And (txtNuevaClave.Password.Trim = "") And (txtConfirmarClave.Password.Trim = "")) = False
            Catch ex As Exception
                CambiarClave = False
                Modulos.LogAlroza.EscribirEventLog(ex.ToString, "CambiarClave")
                Throw ex
            End Try
        End Function


    End Class


End Namespace
