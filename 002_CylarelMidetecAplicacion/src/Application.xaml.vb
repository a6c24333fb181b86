' Sets up process-wide behavior when the WPF application starts. It logs the startup, routes HTTPS
' certificate checks through validateCertificate, and picks the thread culture for the user
' interface. It then hands the string resources to the Westwind localization settings. Certificate
' results and unhandled dispatcher exceptions are both written through LogAlroza.EscribirEventLog.
Imports System.Resources
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports System.Configuration
Imports System.Net
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Globalization
Imports System.Threading

Public Class Application
    ' Application-level events, such as Startup, Exit, and DispatcherUnhandledException
    ' can be handled in this file.

    Private Sub Application_Startup(ByVal sender As Object, ByVal e As System.Windows.StartupEventArgs) Handles Me.Startup

        Try
            LogAlroza.EscribirEventLog("Application_Startup", "")
        Catch ex As Exception

        End Try

        ' From here on, every HTTPS connection made through ServicePointManager in this process is
        ' accepted or rejected by validateCertificate.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf validateCertificate

        Dim strCultureName As String = ""
        Try
            strCultureName = ConfigurationManager.AppSettings("LenguajeDefectoIU")
            Dim DefCulture As CultureInfo
            ' A setting of "xx-XX", or no setting at all, means follow the machine culture, but
            ' only if its two-letter language is ES, FR, PT, DE or EN. For example, "fr-CA" stays
            ' fr-CA, while "it-IT" falls back to es-ES.
            If strCultureName = "xx-XX" Or String.IsNullOrEmpty(strCultureName) Then
                DefCulture = Thread.CurrentThread.CurrentCulture
                ' An empty tag, as with the invariant culture, makes Substring throw. The Catch
                ' then skips setting the culture and the localization setup.
                Select Case DefCulture.IetfLanguageTag.ToUpper.Substring(0, 2)
                    Case "ES".ToUpper, "FR".ToUpper, "PT".ToUpper, "DE".ToUpper, "EN".ToUpper
                        DefCulture = New CultureInfo(DefCulture.IetfLanguageTag)
                    Case Else
                        DefCulture = New CultureInfo("es-ES")
                End Select
            Else
                DefCulture = New CultureInfo(ConfigurationManager.AppSettings("LenguajeDefectoIU"))
            End If

            ' Only the startup thread gets these cultures, both for formatting and for UI resource
            ' lookup.
            System.Threading.Thread.CurrentThread.CurrentCulture = DefCulture
            System.Threading.Thread.CurrentThread.CurrentUICulture = DefCulture

            Westwind.Wpf.Controls.LocalizationSettings.Initialize(Me.GetType().Assembly, Global.Cylarel.Midetec.Aplicacion.Resources.Strings.ResourceManager)
        Catch ex As Exception

        End Try
    End Sub

    Public Function validateCertificate(sender As Object, cert As X509Certificate, chain As X509Chain, errors As SslPolicyErrors)
        If errors = SslPolicyErrors.None Then
            LogAlroza.EscribirEventLog("Certificado SSL Correcto", "")
        Else
            LogAlroza.EscribirEventLog("Certificado SSL Incorrecto " + chain.ToString, "")
        End If

        ' The certificate is accepted only when there are no SSL policy errors. Any error rejects
        ' the connection after it has been logged.
        Return errors = SslPolicyErrors.None
    End Function

    Private Sub Application_DispatcherUnhandledException(ByVal sender As System.Object, ByVal e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
        ' Marking the exception handled keeps the dispatcher running instead of letting the
        ' exception end the application.
        e.Handled = True
        LogAlroza.EscribirEventLog(e.Exception.ToString(), "UnhandledException")
    End Sub

End Class
