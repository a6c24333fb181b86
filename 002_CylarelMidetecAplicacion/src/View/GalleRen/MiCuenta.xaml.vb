' Code-behind for an account screen that changes the password and email on the remote service and
' keeps the session alive when the screen is shown. The constructor builds the service proxy from
' configuration. Both change methods and the Loaded handler call that one proxy field. Loaded
' returns before its service call when no proxy was built.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.ValriRia

Namespace View.GalleRen

    Public Class MiCuenta

        ''' <summary>
        ''' Stays empty when the configuration key is missing or reading it throws, which leaves oWS
        ''' unset.
        ''' </summary>
        Dim sURLVALRIRIA As String = ""
        ''' <summary>
        ''' Service proxy used by both change methods and by Loaded; Nothing when no URL was
        ''' configured.
        ''' </summary>
        Dim oWS As Cylarel.Midetec.Aplicacion.ValriRia.Service1

        ''' <summary>
        ''' Both checks run before the service call, and a failed check shows a message and returns
        ''' False.
        ''' </summary>
        Private Function CambiarClave() As Boolean
            If txtCodigo.Text.Trim = "" Then
                MsgBox("Debe intorucir el código de GalleRen")
                Return False
            End If

            ' Both passwords are compared exactly as typed, which are the same
            ' values that get sent.
            If txtNuevaClave.Password <> txtConfirmarClave.Password Then
                MsgBox("Las claves deben coincidir")
                Return False
            End If

            Dim oRta As Cylarel.Midetec.Aplicacion.ValriRia.clsRespuesta = oWS.CambioPasswordIM(txtCodigo.Text, txtClave.Password, txtNuevaClave.Password, txtConfirmarClave.Password, "ES", "")
            ' Prefixing "" turns a Nothing message into an empty string, so a missing reply and an
            ' empty reply are both shown as OK.
            If "" & oRta.Mensaje = "" Then
                oRta.Mensaje = "OK"
            End If
            MsgBox("Cambiar clave galleren:" + vbCr + oRta.Mensaje)

        End Function

        Private Function CambiarEmail() As Boolean

            ' Sends the code, the new email and the password typed for this change, then shows the
            ' reply message unchanged.
            Dim oRta As Cylarel.Midetec.Aplicacion.ValriRia.clsRespuesta = oWS.CambioEmailIM(txtCodigo.Text, txtEmail.Text, txtClaveEmail.Password, "E", "")
            MsgBox("Cambiar email galleren:" + vbCr + oRta.Mensaje)

        End Function


        Public Sub New()

            ' Llamada necesaria para inicializar los componentes.
            InitializeComponent()

            ' Any configuration error is swallowed, so the window still opens, only without a
            ' service proxy.
            Try
                sURLVALRIRIA = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
            Catch ex As Exception

            End Try

            If Not String.IsNullOrEmpty(sURLVALRIRIA) Then
                oWS = New ValriRia.Service1
                oWS.Url = sURLVALRIRIA
            End If

            ' Agregue toda inicialización posterior a la llamada de InitializeComponent().

        End Sub

        Private Sub MiCuenta_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

            ' Skips logging and the session check when the control loads while hidden.
            If Not IsVisible Then Return
            Cylarel.Midetec.Aplicacion.Modulos.Utilidades.GuardaRegistroUsos(Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.Cliente.CLIENTE, "", "GALLEREN", Now(), Now(), "Entra en MiCuenta", "MiCuenta.xaml.vb", "", "", "", "", "", "", "", "", "")


            ' Only sales organisation "0803" gets the localized help text padded with spaces;
            ' every other organisation gets a fixed marker string.
            If Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.AreaVenta.ORG_VENTA = "0803" Then
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = " " + Cylarel.Midetec.Aplicacion.Resources.Strings.galleren + " "
            Else
                Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance.mensaje_ayuda_gestora = "*#@*"
            End If


            Dim sRta As String = ""
            If oWS Is Nothing Then Return
            ' Keep-alive call that sends the client code and the local IP; any reply other than
            ' "OK" is treated as a lost session.
            sRta = oWS.MantenerSesionActiva_IP_IM(DataContext.CodigoIM, Modulos.Utilidades.comprobarip())
            If sRta <> "OK" Then
                ' Switches to login only when it is not already open, and passes the parent view's
                ' current tab index along with the module.
                If DataContext.abiertoLogin = False Then
                    Dim view As GalleRenView = DataContext.view
                    Dim tabActual As Integer = view.MainTab.SelectedIndex()
                    DataContext.ChangeWorkFlowlogin(Constantes.Modulos.GalleRen, tabActual)
                End If
            End If
        End Sub

    End Class

End Namespace
