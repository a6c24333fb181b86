Imports System
Imports System.Globalization
Imports System.Threading
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Excepciones
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Media.Imaging
Imports System.Timers
Imports System.Net
Imports System.IO
Imports System.Configuration
Imports System.Deployment.Application
Imports Microsoft.Win32

Partial Public Class Login

#Region "Declaraciones"

    Inherits System.Windows.Window

    ''' <summary>
    ''' Created on the first read of LoginCommand and reused afterwards, so the command registered
    ''' as a window resource and any later reads share one instance.
    ''' </summary>
    Dim _loginCommand As RelayCommand
    ''' <summary>
    ''' Counts failed attempts in this window. Each of the four catch blocks in Login adds one, and
    ''' nothing lowers it. When it reaches 3, Login shows the limit message and takes the shutdown
    ''' branch, so the third failure ends the application.
    ''' </summary>
    Dim IntentosLogin As Integer = 0
    ''' <summary>
    ''' The culture last chosen by the combo, by Login_Activated or by the session parameters. The
    ''' wait-window threads copy it onto their own thread, because a new thread does not take the UI
    ''' thread's culture.
    ''' </summary>
    Dim ci As Globalization.CultureInfo
    ''' <summary>
    ''' Cleared only by Login_Loaded when the remote keep-alive answers "OK". Login then skips the
    ''' credential check, but only if sParametroTIPO is also non-empty.
    ''' </summary>
    Dim bTieneQueLogin As Boolean = True
    Dim bTieneLenguajePorDefecto As Boolean = False
    ''' <summary>
    ''' Filled from the "idioma" query parameter, or "es-ES" when that is missing but a client code
    ''' exists. While it stays empty, a successful Login writes the combo's culture to the exe
    ''' config as the default language.
    ''' </summary>
    Dim sParametroLenguaje As String = ""
    ''' <summary>
    ''' Starts as "0" and is replaced by the "tipo" query parameter during Login_Loaded. An empty
    ''' value there stops the automatic login and also keeps Login from taking the session branch.
    ''' </summary>
    Dim sParametroTIPO As String = "0"
    Dim aParametros() As String
    ''' <summary>
    ''' Holds the raw command-line arguments. It is reassigned by Login_Activated, Login_Loaded and
    ''' GetQueryStringParameters. Login writes both argument arrays to the log only when the client
    ''' code is "10000".
    ''' </summary>
    Dim aParametrosClassic() As String
    ''' <summary>
    ''' Starts at the Date default, so the 120-second refusal in Login stays inactive until the
    ''' catch there stores Now. That happens after a wrong password that starts with "*", and only
    ''' when the stored time is more than a day old.
    ''' </summary>
    Dim oUltimaContrasenaFalsa As Date
    ''' <summary>
    ''' Set when the "MedCare" parameter is "O". It picks the alternative main view and the
    ''' alternative conditions page, and it redirects the version download path.
    ''' </summary>
    Dim bParametroEsCylarelMediCare As Boolean = False
    ''' <summary>
    ''' Set when the "MedCare" parameter is "F". It makes Login call ViewModelLogin.LoginOFT instead
    ''' of Login, and it changes the label of the usage record.
    ''' </summary>
    Dim bParametroEsCylarelMediCareOFT As Boolean = False
    ''' <summary>
    ''' Built in the constructor. Its ExisteVersionNueva event closes this window through cerrar.
    ''' Login_Activated uses it to download a newer version, Login_Closing installs what is pending,
    ''' and the conditions calls read its sVersion.
    ''' </summary>
    Dim Version As clsVersionesAlroza
    ''' <summary>
    ''' Guards the one-time work in Login_Activated. It is cleared only inside that method's
    ''' version-check branch, so in any other Mode the block runs again on every activation.
    ''' </summary>
    Dim bPrimeraVez As Boolean = True
    ''' <summary>
    ''' The version string found by ComprovarCambioVersion in Login_Activated. Login_Closing hands
    ''' it to Version.Instalar when a version is pending.
    ''' </summary>
    Dim _FicheroNuevaVersion As String = ""

    ''' <summary>
    ''' Declared WithEvents so that tTimerLogin_Elapsed is wired through Handles.
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread, not on the UI thread.
    ''' </summary>
    Private WithEvents tTimerLogin As System.Timers.Timer

    ''' <summary>
    ''' SOAP client whose URL comes from the "UrlWsAlrozaSOAP" app setting. The timer pings it, and
    ''' Login and CondicionesDeUso read and store the acceptance of the terms through it.
    ''' </summary>
    Private oWS As Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1

    ''' <summary>
    ''' Kept as a field so that closeMailPopup, called from the view model's RequestClose event, can
    ''' reach the dialog that is open and set its DialogResult.
    ''' </summary>
    Private popup As PopupMail

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Fills the language combo and builds the SOAP client, then starts the keep-alive timer. Next
    ''' it offers to install the barcode font if it is missing and applies the branding for the
    ''' current Mode. It creates the version checker, chooses the login logo from the MedCare
    ''' parameter, and registers LoginCommand and the shared model for the XAML bindings. Startup
    ''' failures are mostly caught, so the window still opens.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        ' The interface cultures: the culture name and its own name for it. Only the neutral (Spanish)
        ' Strings.resx exists, so a choice sets number and date formats while the texts stay Spanish.
        For Each sIdioma As String In {"es-ES", "fr-FR", "pt-PT", "en-GB", "en-US", "ru-RU"}
            ' Each item is a KeyValuePair of (culture name, native name). KeyValuePair compares by
            ' value, so Login_Loaded can select an entry by building a new pair with the same two
            ' strings; for example ("es-ES", its NativeName) matches the first item.
            cmbIdioma.Items.Add(New KeyValuePair(Of String, String)(sIdioma, New Globalization.CultureInfo(sIdioma).NativeName))
        Next
        ' A failure here, such as a missing app setting, is swallowed. Later calls on oWS are
        ' themselves wrapped in Try blocks.
        Try
            oWS = New Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.Service1
            Dim sUrl As String = ""
            sUrl = System.Configuration.ConfigurationManager.AppSettings("UrlWsAlrozaSOAP")
            oWS.Url = sUrl
        Catch ex As Exception

        End Try

        ' The first Elapsed comes after 100 ms. The handler then switches the interval to 15000
        ' ms.
        tTimerLogin = New System.Timers.Timer(100)
        tTimerLogin.Start()
        Dim sVersionFlash As String

        ' Searches the installed font families by name. If the barcode family is absent, it makes
        ' sure the font file exists in the Fonts folder under FolderAlroza and opens that file
        ' through the shell so the user can install it. It then waits and shows a notice. Any
        ' error is reported in a message box and startup continues.
        Try
            Dim fuentes As New System.Drawing.Text.InstalledFontCollection
            Dim bHayFuenteBarCode As Boolean = False
            Dim fuente As System.Drawing.FontFamily
            For Each fuente In fuentes.Families
                If fuente.Name = "3 of 9 Barcode" Then
                    bHayFuenteBarCode = True
                    Exit For
                End If
            Next

            If bHayFuenteBarCode = False Then
                Dim sFuenteBarcode As String = "3OF9_NEW.TTF" 'fuente de códigos de barras
                ' The next assignment replaces this value, so the file that is actually checked is
                ' FolderAlroza()\Fonts\3OF9_NEW.TTF.
                Dim sFuenteBarcodeSistema As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\" & sFuenteBarcode
                sFuenteBarcodeSistema = FolderAlroza() & "\Fonts"
                If Not Directory.Exists(sFuenteBarcodeSistema) Then
                    Directory.CreateDirectory(sFuenteBarcodeSistema)
                End If

                sFuenteBarcodeSistema = sFuenteBarcodeSistema & "\" & sFuenteBarcode

                Dim sCarpetaFuenteBarcode As String = ""
                sCarpetaFuenteBarcode = FolderAlroza() & "\Fonts"
                Dim sFuenteBarcodeEnCarpetaBarcode As String = sCarpetaFuenteBarcode & "\" & sFuenteBarcode

                Dim oInstalaFuented As System.Diagnostics.Process

                ' The font file is extracted only when it is not already in the folder. The open
                ' step below runs in both cases, because the family was not found among the
                ' installed fonts.
                If File.Exists(sFuenteBarcodeSistema) = False Then
                    ' ----- FUENTE NO INSTALADA. LA INSTALAMOS.
                    Utilidades.CargarFuenteBarcode(sCarpetaFuenteBarcode, sFuenteBarcode)
                End If

                ' On .NET Framework, Process.Start with just a file name uses the shell, so the
                ' .TTF opens in its associated handler instead of running as a program. A failure
                ' is shown and the notice still follows.
                Try
                    oInstalaFuented = New System.Diagnostics.Process()
                    oInstalaFuented.StartInfo.FileName = sFuenteBarcodeEnCarpetaBarcode
                    oInstalaFuented.Start()

                Catch exePer As Exception
                    MsgBox(exePer.Message)
                End Try

                ' Blocks the UI thread for one second, which gives the launched handler time to
                ' appear before the modal notice below.
                Threading.Thread.Sleep(1000)

                ' A notice with only the central accept button, enlarged and with the image panel
                ' shown, telling the user how to finish installing the font.
                Dim oPopupBarcodeFinaliza As New PopUpMsgBoxGeneral4
                oPopupBarcodeFinaliza.btnDcho.Visibility = Windows.Visibility.Collapsed
                oPopupBarcodeFinaliza.btnIzqdo.Visibility = Windows.Visibility.Collapsed
                oPopupBarcodeFinaliza.btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
                oPopupBarcodeFinaliza.txtTextoMsgBox.Height = 200
                oPopupBarcodeFinaliza.Height = 600
                oPopupBarcodeFinaliza.stkImagen.Visibility = Windows.Visibility.Visible
                oPopupBarcodeFinaliza.txtTextoMsgBox.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_instalacion_fuente_barcode
                oPopupBarcodeFinaliza.ShowDialog()

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            'NO PASA NADA
        End Try

        ' In this Mode the title and label carry the brand name, and the three social buttons and
        ' the other logo are hidden. The matching logos are loaded near the end of the
        ' constructor.
        If ModelLocator.GetInstance().Mode = "SOLNELOR" Then
            Me.Title = "SOLNELORNet"
            Me.NomAlroza.Content = "SOLNELOR"
            Me.NomAlroza.Visibility = Windows.Visibility.Visible
            Me.btnFB.Visibility = Windows.Visibility.Hidden
            Me.btnIN.Visibility = Windows.Visibility.Hidden
            Me.btnLN.Visibility = Windows.Visibility.Hidden
            Me.logoDalt.Visibility = Windows.Visibility.Collapsed
        End If

        Try
            Dim sUrlVersiones As String
            ' Cleared first so that a failure below leaves the shared version text empty instead
            ' of stale.
            ModelLocator.GetInstance().version_aplicacion_No_network = ""
            sUrlVersiones = System.Configuration.ConfigurationManager.AppSettings("URLVersiones")

            Dim sVersioWise As String = "1.0.0"
            ' The two named Modes use the "VersionWise" setting as their current version. Any
            ' other Mode falls back to "1.0.0".
            sVersioWise = System.Configuration.ConfigurationManager.AppSettings("VersionWise")

            If ModelLocator.GetInstance().Mode = "SOLNELOR" Then
                Version = New clsVersionesAlroza(sVersioWise, sUrlVersiones)
                ModelLocator.GetInstance().version_aplicacion_No_network = Version.sVersion
            ElseIf ModelLocator.GetInstance().Mode = "ALROZA" Then
                Version = New clsVersionesAlroza(sVersioWise, sUrlVersiones)
                ModelLocator.GetInstance().version_aplicacion_No_network = Version.sVersion
            Else
                Version = New clsVersionesAlroza("1.0.0", sUrlVersiones)
                ModelLocator.GetInstance().version_aplicacion_No_network = Version.sVersion
            End If

            ' When the checker raises ExisteVersionNueva, cerrar closes this window, which also
            ' runs Login_Closing and its pending install.
            AddHandler Version.ExisteVersionNueva, AddressOf cerrar

        Catch ex As Exception
            'LOG ERROR
            LogAlroza.EscribirEventLog("Error al buscar URL actualización versión", "")
        End Try

        Dim sParametroMedCare As String = ""
        bPrimeraVez = True

        ' Read from the ClickOnce activation query or from the first command-line argument, as
        ' parsed by GetQueryStringParameters. A missing key gives Nothing, which matches neither
        ' "O" nor "F".
        sParametroMedCare = GetQueryStringParameters.Item("MedCare")

        Dim BitMapLogo As New BitmapImage

        ' For either MedCare value, the default login text is swapped for the five alternative
        ' lines, and the logo comes from the WPF ".g" resource set of this assembly. The second
        ' argument of GetObject ignores case.
        If sParametroMedCare = "O" Or sParametroMedCare = "F" Then

            Me.TextoLoginAlroza.Visibility = Windows.Visibility.Collapsed

            Me.TextoLoginLorsaRex1.Visibility = Windows.Visibility.Visible
            Me.TextoLoginLorsaRex2.Visibility = Windows.Visibility.Visible
            Me.TextoLoginLorsaRex3.Visibility = Windows.Visibility.Visible
            Me.TextoLoginLorsaRex4.Visibility = Windows.Visibility.Visible
            Me.TextoLoginLorsaRex5.Visibility = Windows.Visibility.Visible

            BitMapLogo.BeginInit()
            Dim _oRecursos As New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly())
            Dim oResourceSet As System.Resources.ResourceSet = _oRecursos.GetResourceSet((System.Globalization.CultureInfo.CurrentCulture), True, True)
            BitMapLogo.StreamSource = oResourceSet.GetObject("resources/assets/Logo_LorsaRex-CYLAREL.jpg", True)

            BitMapLogo.EndInit()
            ' AdaptacionTamanoImagen chooses a Stretch for the box size. If it throws, it is tried
            ' again with a fixed height of 150. If that also fails, the control keeps its Stretch,
            ' but the new image is still assigned.
            Try
                LogoLogin.Stretch = Utilidades.AdaptacionTamanoImagen(BitMapLogo, LogoLogin.Width, LogoLogin.Height)
            Catch ex As Exception
                Try
                    LogoLogin.Stretch = Utilidades.AdaptacionTamanoImagen(BitMapLogo, LogoLogin.Width, 150)
                Catch ex2 As Exception
                    'NO PASA NADA. DEJAMOS IMAGEN DEFECTO
                End Try
            End Try
            LogoLogin.Source = BitMapLogo
        Else
            Me.TextoLoginLorsaRex1.Visibility = Windows.Visibility.Collapsed
            Me.TextoLoginLorsaRex2.Visibility = Windows.Visibility.Collapsed
            Me.TextoLoginLorsaRex3.Visibility = Windows.Visibility.Collapsed
            Me.TextoLoginLorsaRex4.Visibility = Windows.Visibility.Collapsed
            Me.TextoLoginLorsaRex5.Visibility = Windows.Visibility.Collapsed
        End If

        ' Only the "F" variant copies its PDF report template into FolderAlroza. Failures are
        ' ignored.
        If sParametroMedCare = "F" Then
            Try
                Utilidades.CargarPantillaMedCare(Utilidades.FolderAlroza, "PlantillaInformeMedCare_5.pdf")
            Catch ex As Exception
                'NO PASA NADA
            End Try
        End If

        ' ----- Esto ha de estar fuera de sParametroMedCare = "O" Or sParametroMedCare = "F"
        Me.Resources.Add("loginCommand", LoginCommand)
        ' Bindings in the window resolve against the shared ModelLocator instance, so values set
        ' here are seen by every other view.
        Me.DataContext = ModelLocator.GetInstance

        LogAlroza.AbrirArchivoLog()

        Try
            sVersionFlash = Utilidades.sBuscaVersioFlash()
        Catch ex As Exception
        End Try


        ' Both logos come from the same ".g" resource set. The main one is sized for a box half as
        ' tall as its width, and the small one uses its own control size.
        If ModelLocator.GetInstance().Mode = "SOLNELOR" Then


            Dim logo As New BitmapImage
            logo.BeginInit()
            Dim _oRecursos As New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly())
            Dim oResourceSet As System.Resources.ResourceSet = _oRecursos.GetResourceSet((System.Globalization.CultureInfo.CurrentCulture), True, True)
            logo.StreamSource = oResourceSet.GetObject("resources/assets/logo-solnelor-cot.jpg", True)
            logo.EndInit()
            LogoLogin.Stretch = AdaptacionTamanoImagen(logo, LogoLogin.Width, LogoLogin.Width / 2)
            LogoLogin.Source = logo

            logo = New BitmapImage
            logo.BeginInit()
            _oRecursos = New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly().GetName.Name & ".g", System.Reflection.Assembly.GetExecutingAssembly())
            oResourceSet = _oRecursos.GetResourceSet((System.Globalization.CultureInfo.CurrentCulture), True, True)
            logo.StreamSource = oResourceSet.GetObject("resources/assets/logo-solnelor.jpg", True)
            logo.EndInit()
            logoPetit.Stretch = AdaptacionTamanoImagen(logo, logoPetit.Width, logoPetit.Height)
            logoPetit.Source = logo

            Me.HeaderLogin.Header = "SOLNELOR"

        End If

    End Sub

#End Region

#Region "Eventos/Propiedades"

    '
    ' ----- PROPIEDAD: LoginComand
    '
    Public ReadOnly Property LoginCommand() As ICommand
        Get
            ' The CanExecute lambda ignores its parameter and re-reads CanLogin, so the command's
            ' state follows the two input boxes.
            If _loginCommand Is Nothing Then
                _loginCommand = New RelayCommand(AddressOf Login, Function(param) CanLogin)
            End If
            Return _loginCommand
        End Get
    End Property

    ''' <summary>
    ''' True when the trimmed client code is non-empty and the password is non-empty. The password
    ''' is not trimmed: a code of " 123 " with a password of " " passes, while a code of "   "
    ''' fails.
    ''' </summary>
    Private ReadOnly Property CanLogin() As Boolean
        Get
            If String.IsNullOrEmpty(txtCodigo.Text.Trim()) _
                Or String.IsNullOrEmpty(txtClave.Password) Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Enter runs Login directly whenever CanLogin holds, without going through the command.
    ''' </summary>
    Private Sub OnKeyDownHandler(sender As Object, e As System.Windows.Input.KeyEventArgs)
        If e.Key <> Key.Return Then
            Return
        End If

        If (CanLogin) Then
            Login()
        End If
    End Sub

    ''' <summary>
    ''' Checks the credentials, looping through proxy prompts when the failure is not a known login
    ''' error. It may then apply a ClickOnce update and stores the language and client as defaults.
    ''' It clears the cached lists in the shared model and lets a type "1" client pick the account
    ''' to use. Success starts the application, handles the terms of use, opens the main view,
    ''' records usage and closes this window. A failure either leaves the window open for another
    ''' try or shuts the application down.
    ''' </summary>
    Private Sub Login()
        ' 1: Obtenemos un usuario
        ' 2: Validamos el usuario
        ' 2.5: Si es de ventas: miramos si necesita cambiar la contraseña (contraseña básica, después de pasar X días
        ' 3: Si el usuario existe y es válido autorizamos el inicio de la sesión y continuamos

        Dim bError As Boolean = True
        ' Reset to False at the start of every pass of the retry loop, and set True again while
        ' the application is being initialised. A failure before the loop, or during
        ' initialisation, leaves it True, and the closing branch at the end then shuts the
        ' application down.
        Dim bErrorBasedeDatos As Boolean = True
        ' Result of IniciamosAplicacion(False). True leads to the terms check and the main view.
        ' False leads to CondicionesDeUso followed by IniciamosAplicacion(True).
        Dim bTieneAlMenosUnCentro As Boolean = True
        ' Stays OK only if no check changes it. The session branch never touches it, so a session
        ' login reaches the type-1 step with OK.
        Dim eBAPIERR As Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK
        Dim sErrorPasswordSAP As String = ""
        ' Set just before IniciamosAplicacion and used as the start time of the usage record
        ' written after a successful login.
        Dim dFechaHoraInicio As DateTime

        LogAlroza.EscribirEventLog(vbCrLf & "= = = = = = = = = = = = = = = = = =" & vbCrLf & _
                                     "Cliente: " & txtCodigo.Text.Trim & vbCrLf & _
                                     "= = = = = = = = = = = = = = = = = =", "")

        ' Diagnostic output: the argument arrays are written to the log only for client code
        ' "10000", and only when they are not Nothing.
        If Not (aParametrosClassic Is Nothing) And txtCodigo.Text.Trim = "10000" Then
            For iParametro As Integer = 0 To aParametrosClassic.Count - 1
                LogAlroza.EscribirEventLog("parametro classico " & iParametro.ToString & ": " & aParametrosClassic(iParametro), "")
            Next
        End If

        If Not (aParametros Is Nothing) And txtCodigo.Text.Trim = "10000" Then
            For iParametro As Integer = 0 To aParametros.Count - 1
                LogAlroza.EscribirEventLog("parametro " & iParametro.ToString & ": " & aParametros(iParametro), "")
            Next
        End If

        ModelLocator.GetInstance().VerPedidoRapido = False

        Try

            ' A fresh Cliente on every attempt: the code is trimmed and upper-cased, while the
            ' password is stored exactly as typed.
            ModelLocator.GetInstance().Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente
            ModelLocator.GetInstance().Cliente.CLIENTE = txtCodigo.Text.Trim.ToUpper
            ModelLocator.GetInstance().Cliente.PASSWORD = txtClave.Password

            ' Wait windows opened during the checks are owned by this login window.
            Modulos.Utilidades.SetOwnerParaVentanaEspera(Me)

            Modulos.Utilidades.InstalaProxy(False, Nothing, Nothing)

            ' Each pass ends in one of three ways. It leaves the loop on success, on the session
            ' shortcut or after a forced password change. It throws out of the loop on a known
            ' login failure or a cancelled proxy dialog. Or it asks for proxy settings and tries
            ' again.
            While True

                ' Session shortcut: the TIPO from the query is used without checking the password.
                ' The session culture is applied to the thread before the puente strings are read,
                ' so those resource lookups follow it.
                If Not (bTieneQueLogin) And Not String.IsNullOrEmpty(sParametroTIPO) Then
                    ModelLocator.GetInstance().Cliente.TIPO = sParametroTIPO
                    ci = New Globalization.CultureInfo(sParametroLenguaje)
                    ModelLocator.GetInstance().ci = New Globalization.CultureInfo(sParametroLenguaje)

                    Threading.Thread.CurrentThread.CurrentCulture = ci
                    Threading.Thread.CurrentThread.CurrentUICulture = ci
                    Westwind.Wpf.Controls.LocalizationSettings.Current.CurrentCulture = ci

                    ModelLocator.GetInstance.Lenguaje = ci.Name
                    ModelLocator.GetInstance.sTituloPuenteModificado = Cylarel.Midetec.Aplicacion.Resources.Strings.puente
                    ModelLocator.GetInstance.sTituloPuenteOriginal = Cylarel.Midetec.Aplicacion.Resources.Strings.puente

                    Exit While
                End If

                Try
                    bErrorBasedeDatos = False

                    ' This literal password is refused at once with the wrong-password code. The
                    ' catch below decides the outcome from that code.
                    If txtClave.Password.Trim() = "##***##" Then
                        eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta
                        Throw New ExcepcionClaveIncorrecta
                    End If

                    ' While the stored time is less than 120 s old, every attempt is refused
                    ' without calling the service. For example, with a stored time of 10:00:00, an
                    ' attempt at 10:01:59 is refused and one at 10:02:01 goes through.
                    If oUltimaContrasenaFalsa.AddSeconds(120) > Now Then
                        eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta
                        Throw New ExcepcionClaveIncorrecta
                    End If

                    ' Preset to the unknown-error code, so that any other value comes from the
                    ' login call through its first argument. The "F" variant uses the separate
                    ' LoginOFT call.
                    eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ErrorDesconocido
                    If bParametroEsCylarelMediCareOFT Then
                        ViewModel.ViewModelLogin.LoginOFT(eBAPIERR, sErrorPasswordSAP)
                    Else
                        ViewModel.ViewModelLogin.Login(eBAPIERR, sErrorPasswordSAP)
                    End If


                    ' A successful login with this literal password, compared trimmed and
                    ' upper-cased so any letter case matches, sets the model flag that the
                    ' password must be changed.
                    If eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK And txtClave.Password.Trim.ToString.ToUpper = "ALROZA" Then
                        ModelLocator.GetInstance.bTieneQueCambiarContrasenya = True
                    End If

                    ' These two codes lead to the proxy dialog. When it is confirmed, InstalaProxy
                    ' applies the stored credentials and the loop retries the login.
                    If eBAPIERR = 407 Or eBAPIERR = 403 Then
                        ' -- LEEMOS EL PROXY DE LA CONFIGURACION DE WINDOWS
                        Dim uriProxy As New Uri("https://www.portal.example")
                        ' GetProxy returns the proxy the system would use for the probe address,
                        ' and that address is shown prefilled in the dialog.
                        uriProxy = System.Net.WebRequest.DefaultWebProxy.GetProxy(uriProxy)
                        ModelLocator.GetInstance().sDireccionProxy = uriProxy.AbsoluteUri.ToString

                        Dim oPopUpProxy As New PopUpProxy
                        oPopUpProxy.txtUsuario.Text = ModelLocator.GetInstance().sUsuarioProxy
                        oPopUpProxy.txtPassword.Password = ModelLocator.GetInstance().sPasswordProxy
                        oPopUpProxy.txtParametrosProxy.Text = ModelLocator.GetInstance().sDireccionProxy
                        oPopUpProxy.Owner = Me

                        ' Cancelling raises a bare exception into the catch below. These two codes
                        ' are not in its list, so the proxy dialog opens once more there, and
                        ' cancelling that one too ends the login in the general error branch.
                        Dim oRet As Object = oPopUpProxy.ShowDialog

                        ' -- SI EL USER CANCELA:
                        If oRet = False Then
                            Throw New System.Exception()
                        End If

                        ModelLocator.GetInstance().sUsuarioProxy = oPopUpProxy.txtUsuario.Text
                        ModelLocator.GetInstance().sPasswordProxy = oPopUpProxy.txtPassword.Password

                        Utilidades.InstalaProxy(False, Nothing, Nothing)

                        oPopUpProxy = Nothing

                    ElseIf eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_DebeReiniciarContraseña Then
                        eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK
                        While True
                            Dim oPopupCambioContrasenya As New PopUpCambioContrasena


                            oPopupCambioContrasenya.CLIENTE = txtCodigo.Text
                            oPopupCambioContrasenya.txtClaveActual.Password = txtClave.Password
                            oPopupCambioContrasenya.Owner = Me
                            oPopupCambioContrasenya.ShowDialog()

                            If oPopupCambioContrasenya.bResultado Then
                                oPopupCambioContrasenya = Nothing
                                Exit While
                            End If
                        End While
                        eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK
                        Exit While
                    Else
                        ' Any other result, including OK, ends the loop and moves on to the update
                        ' check.
                        Exit While
                    End If
                Catch exL As Exception

                    ' Codes that mean a real login failure, not a network problem. A code in this
                    ' list is rethrown out of the loop. Any other failure is treated as a network
                    ' or proxy problem, and the loop asks for proxy settings and tries again.
                    Dim lsCodigoAccesoFallada As New List(Of Integer)
                    lsCodigoAccesoFallada.Add(-1)
                    lsCodigoAccesoFallada.Add(-2)
                    lsCodigoAccesoFallada.Add(-3)
                    lsCodigoAccesoFallada.Add(-4)
                    lsCodigoAccesoFallada.Add(500)
                    lsCodigoAccesoFallada.Add(501)
                    lsCodigoAccesoFallada.Add(502)
                    lsCodigoAccesoFallada.Add(502)
                    lsCodigoAccesoFallada.Add(503)
                    lsCodigoAccesoFallada.Add(504)
                    lsCodigoAccesoFallada.Add(505)
                    lsCodigoAccesoFallada.Add(520)
                    lsCodigoAccesoFallada.Add(521)
                    lsCodigoAccesoFallada.Add(522)
                    lsCodigoAccesoFallada.Add(523)
                    lsCodigoAccesoFallada.Add(524)
                    lsCodigoAccesoFallada.Add(525)
                    lsCodigoAccesoFallada.Add(526)
                    lsCodigoAccesoFallada.Add(527)
                    lsCodigoAccesoFallada.Add(528)
                    lsCodigoAccesoFallada.Add(529)
                    lsCodigoAccesoFallada.Add(530)
                    lsCodigoAccesoFallada.Add(536)
                    lsCodigoAccesoFallada.Add(20)

                    If lsCodigoAccesoFallada.Contains(CType(eBAPIERR, Integer)) Then

                        If eBAPIERR = Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta Then
                            ' The refusal time is stored only when the password starts with "*"
                            ' and the stored time is more than a day old, so a repeat within a day
                            ' does not push the 120-second window forward.
                            If oUltimaContrasenaFalsa < Now.AddDays(-1) And txtClave.Password.Substring(0, 1) = "*" Then
                                oUltimaContrasenaFalsa = Now
                            End If
                            Throw New ExcepcionClaveIncorrecta
                        Else
                            ' Listed codes other than the wrong password become a general
                            ' exception carrying the service's text. The outer catch adds that
                            ' text to its message.
                            Dim exInexistente As New Exception(sErrorPasswordSAP)
                            Throw exInexistente
                        End If

                    Else
                        ' ----- COMPROVAMOS SI ES PROXY O JAVA có error del network
                        ' -- LEEMOS EL PROXY DE LA CONFIGURACION DE WINDOWS
                        Dim uriProxy As New Uri("https://www.portal.example")
                        ' This path puts the typed credentials straight onto DefaultWebProxy
                        ' instead of calling InstalaProxy. The loop then tries again.
                        uriProxy = System.Net.WebRequest.DefaultWebProxy.GetProxy(uriProxy)
                        ModelLocator.GetInstance().sDireccionProxy = uriProxy.AbsoluteUri.ToString

                        Dim oPopUpProxy As New PopUpProxy
                        oPopUpProxy.txtUsuario.Text = ModelLocator.GetInstance().sUsuarioProxy
                        oPopUpProxy.txtPassword.Password = ModelLocator.GetInstance().sPasswordProxy
                        oPopUpProxy.txtParametrosProxy.Text = ModelLocator.GetInstance().sDireccionProxy
                        oPopUpProxy.Owner = Me

                        Dim oRet As Object = oPopUpProxy.ShowDialog

                        ' -- SI EL USER CANCELA:
                        If oRet = False Then
                            Throw New System.Exception()
                        End If

                        ModelLocator.GetInstance().sUsuarioProxy = oPopUpProxy.txtUsuario.Text
                        ModelLocator.GetInstance().sPasswordProxy = oPopUpProxy.txtPassword.Password
                        Dim myCreds As New NetworkCredential(oPopUpProxy.txtUsuario.Text, oPopUpProxy.txtPassword.Password)
                        System.Net.WebRequest.DefaultWebProxy.Credentials = myCreds
                        ' ----- FIN PROXY
                        ' ---- FIN JAVA
                    End If

                End Try
            End While

            ' ----- INI Comprueba Online ClickOnce
            Dim bComprobarClicOnce As Boolean = False
            ' The check stays on unless the setting reads "NO" in any letter case. A missing key
            ' reads as Nothing and is treated as "SI".
            Dim ssComprobarClicOnce As String = "SI"

            ' ----- Leemos valor de app.config
            Try
                ssComprobarClicOnce = System.Configuration.ConfigurationManager.AppSettings("ActualizarClickOnceOFFLine")
            Catch ex As Exception
            End Try

            ' ----- Analizamos su valor.
            If ssComprobarClicOnce Is Nothing Then ssComprobarClicOnce = "SI"
            If ssComprobarClicOnce.ToUpper = "NO" Then
                bComprobarClicOnce = False
            Else
                bComprobarClicOnce = True
            End If

            If bComprobarClicOnce Then
                Try
                    ' -- SI ESTAMOS EXIGIENDO PROXY DE SALIDA SIEMPRE LO PASAMOS PARA LA ACTUALIZACION CLICKONCE
                    Dim uriClickOnce As New Uri("https://www.portal.example")
                    uriClickOnce = System.Net.WebRequest.DefaultWebProxy.GetProxy(uriClickOnce)
                    If uriClickOnce.AbsoluteUri.ToString <> "https://www.portal.example/" Then
                        Dim currentApp As ApplicationDeployment = ApplicationDeployment.CurrentDeployment
                        Dim updateInfo As UpdateCheckInfo

                        Try
                            ' First try with the current proxy. On failure, DefaultWebProxy is
                            ' replaced for the whole process by a CustomWebProxy for the same
                            ' proxy address before the second try, whose failure is logged and
                            ' rethrown.
                            updateInfo = currentApp.CheckForDetailedUpdate()
                        Catch nue As Exception
                            Try
                                Dim myCreds As New CustomWebProxy(uriClickOnce)
                                System.Net.WebRequest.DefaultWebProxy = myCreds
                                updateInfo = currentApp.CheckForDetailedUpdate()
                            Catch ex2 As Exception
                                LogAlroza.EscribirEventLog("Error al deploy.CheckForDetailedUpdate con proxy", "Login")
                                LogAlroza.EscribirEventLog("Ex2: " & ex2.ToString, "")
                                Throw ex2
                            End Try
                        End Try

                        ' The wait window runs on its own background STA thread, because a WPF
                        ' window needs an STA thread with its own message loop. Abort ends that
                        ' loop when the check finishes.
                        Dim oThread2 As New Thread(AddressOf CreaVentanaEspera_2)
                        Try
                            With oThread2
                                .SetApartmentState(ApartmentState.STA)
                                .IsBackground = True
                                .Start()
                            End With
                        Catch exe2 As Exception
                            LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
                        End Try

                        ' When an update exists, the user is shown the available version, a second
                        ' wait window covers the install, and Update runs. The application then
                        ' tells the user it will close, shuts down and returns before any login
                        ' data is saved.
                        If currentApp.CheckForUpdate() Then
                            oThread2.Abort()
                            MessageBox.Show(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_actualizacion & updateInfo.AvailableVersion.ToString)
                            Dim oThread3 As New Thread(AddressOf CreaVentanaEspera_3)
                            Try
                                With oThread3
                                    .SetApartmentState(ApartmentState.STA)
                                    .IsBackground = True
                                    .Start()
                                End With
                            Catch exe3 As Exception
                                LogAlroza.EscribirEventLog("Error al abrir ventanaEspera_2", "Login")
                            End Try

                            Try
                                currentApp.Update()
                            Catch ex3 As Exception
                                LogAlroza.EscribirEventLog("Error en deploy.update: " & ex3.ToString, "Login")
                                Throw ex3
                            Finally
                                oThread3.Abort()
                            End Try
                            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_apagado)
                            Application.Current.Shutdown()

                            Return

                        End If
                        oThread2.Abort()

                    End If
                Catch ex As Exception
                    ' Any update failure is shown and logged. The service then says whether this
                    ' client may continue anyway. If that query fails, the answer stays False, so
                    ' the error is rethrown and the outer catch reports a failed login.
                    MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_fallo_co_proxy)
                    LogAlroza.EscribirEventLog("ex.Message,Error C/O: " & ex.Message, "")
                    LogAlroza.EscribirEventLog("ex.ToString,Error C/O: " & ex.ToString, "")
                    Dim bPermiteFalloClickOnceCliente As Boolean = False
                    Try
                        bPermiteFalloClickOnceCliente = Servicios.ServicioClientes.bMiraSiPermiteFalloEnClickOnce(ModelLocator.GetInstance().Cliente.CLIENTE)
                    Catch exCLI As System.Exception
                    End Try
                    If Not bPermiteFalloClickOnceCliente Then Throw ex

                End Try
            End If
            ' ----- FIN Comprueba Online ClickOnce

            ' --- GRABAMOS PARAMETRO A DB APP.CONFIG


            If String.IsNullOrEmpty(sParametroLenguaje) Then
                Try
                    Dim oConfigLenguaje As Configuration
                    Dim oAppSettings As AppSettingsSection
                    Dim _kvp As KeyValuePair(Of String, String)

                    oConfigLenguaje = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    oAppSettings = oConfigLenguaje.AppSettings
                    _kvp = CType(Me.cmbIdioma.SelectedItem, KeyValuePair(Of String, String))
                    oAppSettings.Settings("LenguajeDefectoIU").Value() = _kvp.Key

                    oConfigLenguaje.Save(ConfigurationSaveMode.Modified)

                Catch ex As Exception
                    'NO Quejarse
                End Try
            End If

            ' The stored client is rewritten only when it differs after trimming.
            ' ConfigurationManager.AppSettings keeps the values it loaded, so within one run the
            ' comparison uses the value read at startup. A missing key ends in the empty catch.
            If Not (String.IsNullOrEmpty(Me.txtCodigo.Text)) Then
                Try
                    Dim oconfigCliente As Configuration
                    Dim oAppSettings As AppSettingsSection
                    oconfigCliente = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                    oAppSettings = oconfigCliente.AppSettings
                    Dim sCliente As String = ""
                    sCliente = ConfigurationManager.AppSettings("ClienteDefectoIU")

                    If sCliente.ToString.Trim <> Me.txtCodigo.Text.Trim Then
                        oAppSettings.Settings("ClienteDefectoIU").Value() = Me.txtCodigo.Text
                        oconfigCliente.Save(ConfigurationSaveMode.Modified)
                    End If

                Catch ex As Exception
                    'NO QUEJARSE
                End Try
            End If

            ' Clears lists left from an earlier session in the shared model, so the new session
            ' does not show old data. Only the inner lists are checked for Nothing; their
            ' containers are used directly.
            With ModelLocator.GetInstance
                If Not .listaMarcaMonturas Is Nothing Then
                    .listaMarcaMonturas.Clear()
                End If
                If Not .listaMarcaMonturasSegundaGafa Is Nothing Then
                    .listaMarcaMonturasSegundaGafa.Clear()
                End If
                If Not .listaMisBiselados.listFORMAS_CTE Is Nothing Then
                    .listaMisBiselados.listFORMAS_CTE.Clear()
                End If
                If Not .listaMisBiselados.listFORMAS_CTE_LIST Is Nothing Then
                    .listaMisBiselados.listFORMAS_CTE_LIST.Clear()
                End If

                If Not (.PedidosListaBusqueda.listLISTAPEDIDOS Is Nothing) Then
                    .PedidosListaBusqueda.listLISTAPEDIDOS.Clear()
                End If

                If Not (.RecetasListaBusqueda.listRECETAS Is Nothing) Then
                    .RecetasListaBusqueda.listRECETAS.Clear()
                End If

            End With

            ' Type "0" needs nothing more. Type "1" loads the account list through the wait window
            ' and then lets the user pick the account, whose CLIENTE replaces the typed code.
            If ModelLocator.GetInstance().Cliente.TIPO = "0" Then
                ' Nada
            ElseIf ModelLocator.GetInstance().Cliente.TIPO = "1" Then

                ' -- ROTACION BDD EN CLIENTE TIPO 1
                Dim tiempoEspera As Integer = 8
                Dim mensajeEspera As String = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_cargando_clientes
                Dim eRetorno As Integer = eBAPIERR
                Dim ofertaDefecto As ClassLibraryAlroza.EntidadesAlroza.clsOferta = Nothing
                Dim listMonturas As ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista = Nothing
                Dim oAgenteTrazador As INFO_AGENTESTRAZADOR = Nothing
                Dim listaAgentesTrazador As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = Nothing
                Dim sXMLInputVarios As String = ""
                Dim oReceta As ClassLibraryAlroza.EntidadesAlroza.clsReceta = Nothing
                Dim listaRecetas As ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista = Nothing
                Dim oPedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
                Dim sID As String = ""
                Dim sError As String = ""
                Dim sDataPedido As String = ""
                Dim oPedidoRetorno As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
                Dim oIOJO As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT = Nothing
                Dim listaZGAFAS As ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS = Nothing
                Dim sXMLInputOferta As String = ""
                Dim siBonusStr As String = ""
                Dim sFechaInicioBonus As String = ""
                Dim sMensajeRetorno As String = ""

                Dim clasebusqueda As ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS = Nothing
                Dim pToken As Object = Nothing
                Dim pServiceClient As Object = Nothing

                ' Runs service 8 behind the wait window with the message above. Of its many
                ' arguments, only eRetorno is used afterwards, and it is copied into eBAPIERR.
                Utilidades.AbrirVentanaEspera(tiempoEspera, mensajeEspera, eRetorno, sErrorPasswordSAP, ofertaDefecto, listMonturas, oAgenteTrazador, listaAgentesTrazador, sXMLInputVarios, oReceta, listaRecetas, oPedido, sID, "", "", Nothing, siBonusStr, sFechaInicioBonus, sXMLInputOferta, oPedidoRetorno, oIOJO, False, listaZGAFAS, "", sError, "", sDataPedido, sMensajeRetorno, clasebusqueda, Nothing, pToken, pServiceClient)

                eBAPIERR = eRetorno

                Dim oPopUpElegirCliente As New PopupElegirCliente
                oPopUpElegirCliente.Owner = Me
                oPopUpElegirCliente.lista = ModelLocator.GetInstance().Cliente.LISTA
                oPopUpElegirCliente.ShowDialog()
                ModelLocator.GetInstance().Cliente.CLIENTE = oPopUpElegirCliente.cliente.CLIENTE
                oPopUpElegirCliente = Nothing

                ' -- FIN ROTACION BDD EN CLIENTE TIPO 1

            End If

            ' Reached only when nothing above threw, so bError stays True for every failure path.
            bError = False

        Catch exUUINEX As ExcepcionUsuarioInexistente
            ' Catch blocks are tried in order, so the three specific login exceptions are handled
            ' before the general one. Each adds one to the attempt counter, logs the client code
            ' and shows the exception text.
            IntentosLogin = IntentosLogin + 1
            Call LogAlroza.EscribirEventLog(exUUINEX.ToString & ": " & Me.txtCodigo.Text.Trim, "Login")
            MsgBox(exUUINEX.ToString, MsgBoxStyle.Exclamation)
        Catch exCIEX As ExcepcionClaveIncorrecta
            ' ----- NO propagamos la excepción.
            IntentosLogin = IntentosLogin + 1
            Call LogAlroza.EscribirEventLog(exCIEX.ToString & ": " & Me.txtCodigo.Text.Trim, "Login")
            MsgBox(exCIEX.ToString, MsgBoxStyle.Exclamation)
        Catch exUBEX As ExcepcionUsuarioBloqueado
            IntentosLogin = IntentosLogin + 1
            Call LogAlroza.EscribirEventLog(exUBEX.ToString & ":" & Me.txtCodigo.Text.Trim, "Login")
            MsgBox(exUBEX.ToString, MsgBoxStyle.Exclamation)
        Catch ex As Exception

            ' General failure: the service's own text is preferred; otherwise a code other than OK
            ' is turned into a message by GetMensajeErrorSAP. With an empty text and an OK code,
            ' only the base message is shown.
            IntentosLogin = IntentosLogin + 1
            Call LogAlroza.EscribirEventLog(ex.ToString & " || " & Me.txtCodigo.Text.Trim, "Login")

            Dim msgError As String = Cylarel.Midetec.Aplicacion.Resources.Strings.error_proceso_login
            If sErrorPasswordSAP <> "" Then
                msgError = msgError & vbCrLf & vbCrLf & sErrorPasswordSAP
            Else
                If eBAPIERR <> Modulos.Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK Then
                    msgError = msgError & vbCrLf & vbCrLf & Utilidades.GetMensajeErrorSAP(eBAPIERR)
                End If
            End If

            MsgBox(msgError, MsgBoxStyle.Exclamation)
        Finally
            ' Runs after every attempt, successful or not. Because the counter only grows, the
            ' message appears once, on the third failure, before the shutdown branch at the end.
            If IntentosLogin = 3 Then
                Call LogAlroza.EscribirEventLog(Cylarel.Midetec.Aplicacion.Resources.Strings.error_reintentos_excedidos, "Login")
                MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.error_exceso_numero_intentos_permitidos, MsgBoxStyle.Exclamation)
            End If
        End Try

        ' --- HEMOS DE METERLO EN CONFIGURACIÓN

        Dim sSeparadorDecimales As String = ""
        Dim sSeparadorMiles As String = ""
        ' Runs whether or not the login succeeded. A decimal separator other than "," or "."
        ' becomes the opposite of the group separator. Another group separator becomes the
        ' opposite of the decimal one, and if neither rule applies both are set to "," and ".".
        ' For example, "fr-FR" keeps "," as decimal, and its space group separator becomes ".".
        sSeparadorDecimales = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        sSeparadorMiles = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator
        ' ----- Si el separador de decimales es un punto o coma no hacemos nada.
        If sSeparadorDecimales <> "," And sSeparadorDecimales <> "." Then
            If sSeparadorMiles = "," Then
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
            ElseIf sSeparadorMiles = "." Then
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
            Else
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = "."
            End If
        End If

        ' ----- Y Ahora al revés. Nos aegurarmos que el separador de miles no es punto o coma.
        sSeparadorDecimales = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator
        ' Read again because the first pass may have changed the decimal separator.
        sSeparadorMiles = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator
        ' ----- Si el separador de miles es un punto o coma no hacemos nada.
        If sSeparadorMiles <> "," And sSeparadorMiles <> "." Then
            If sSeparadorDecimales = "," Then
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = "."
            ElseIf sSeparadorDecimales = "." Then
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = ","
            Else
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
                System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = "."
            End If
        End If

        ' --- CONTROLAMOS TIPO MODO laboratorio (O ALROZA)
        Dim bEsLorsaRex As String = ""

        Try
            bEsLorsaRex = System.Configuration.ConfigurationManager.AppSettings("EsLorsaRex")
        Catch ex As Exception
            'NOP
        End Try


        If Not (bError) Then
            ' --- LOGIN OK

            ' --- Borramos logoapp.png
            Try
                ' The cached logo is deleted before initialisation so that Cargar_LogoAplicacion
                ' writes the current one.
                File.Delete(Utilidades.FolderAlroza & "\logoapp.png")
            Catch ex As Exception
                'NO PASA NADA
            End Try

            Try
                ' Raised while the application starts so that a failure leaves it True. Shutdown
                ' only asks the application to end: this method carries on, and the flag then
                ' selects the closing branch below.
                bErrorBasedeDatos = True

                LogAlroza.EscribirEventLog("Inici Utilidades.IniciamosAplicacion", "Login")

                dFechaHoraInicio = Now
                bTieneAlMenosUnCentro = Utilidades.IniciamosAplicacion(False)
                LogAlroza.EscribirEventLog("Fi Utilidades.IniciamosAplicacion", "Login")
                ' In this Mode the client type is forced back to "0" after initialisation.
                If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
                    ModelLocator.GetInstance().Cliente.TIPO = "0"
                End If

                bErrorBasedeDatos = False

                Utilidades.Cargar_LogoAplicacion(ModelLocator.GetInstance().LOGOTIPO)
                Utilidades.Cargar_Trazadores(ModelLocator.GetInstance().TRAZADORES)

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "Login.0")
                MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.error_iniciando_aplicacion, MsgBoxStyle.Critical)
                Application.Current.Shutdown()
            End Try

        Else

            ' A failed login leaves the default logo name and an empty tracer list in the shared
            ' model.
            ModelLocator.GetInstance().LOGOTIPO = "logoapp.png"
            ModelLocator.GetInstance().TRAZADORES = New List(Of INFO_AGENTESTRAZADOR)

        End If

        If Not (bError) And Not (bErrorBasedeDatos) Then

            ' --- LOGIN OK

            If bTieneAlMenosUnCentro Then

                Try
                    Dim eResultadoAceptaCondiciones As Integer = -99
                    Dim sScapadeTipo2 As String = ""
                    Dim sCondicions As String = ""
                    Dim bYaAceptoCondiciones As String = ""

                    ' The service expects a 10-character code padded with zeros, so "1234" becomes
                    ' "0000001234".
                    Dim sScliente As String = txtCodigo.Text.PadLeft(10, "0")

                    Dim oCondicionesSesion As Object = Nothing
                    If ModelLocator.GetInstance().bParamEsCylarelMediCareOFT Or ModelLocator.GetInstance().bParamEsCylarelMediCare Then
                        Dim sURL As String = Cylarel.Midetec.Aplicacion.Resources.Strings.url_condiciones_lorsarex_new
                        oCondicionesSesion = New View.Comun.CondicionesView2(sURL)
                        sScapadeTipo2 = "LorsaRex"
                    Else
                        Dim sURL As String = Cylarel.Midetec.Aplicacion.Resources.Strings.url_condiciones_alroza_new
                        oCondicionesSesion = New View.Comun.CondicionesView2(sURL)
                        sScapadeTipo2 = "Alroza"
                    End If

                    ' Asks the service whether this client has already accepted this kind of terms
                    ' for the current version. The string answer goes through CBool. Any error in
                    ' this block is swallowed, and the main view still opens without the terms.
                    bYaAceptoCondiciones = Me.oWS.MiraSiHaAceptatCondicions("WS_USER_PLACEHOLDER", _
                                                                              "WS_PASSWORD_PLACEHOLDER", _
                                                                              sScliente, _
                                                                              eResultadoAceptaCondiciones, _
                                                                              sScapadeTipo2, _
                                                                              sCondicions, _
                                                                              Version.sVersion, _
                                                                              "ES")

                    If Not CBool(bYaAceptoCondiciones) Then

                        ' 2a. Lo cumplimentamos
                        If oCondicionesSesion.ShowDialog() Then

                            Dim sIP As String = Modulos.Utilidades.sDameIPLocal

                            Try
                                Me.oWS.GuardaRegistreAceptacioCondicionsALROZA("WS_USER_PLACEHOLDER", _
                                                                                  "WS_PASSWORD_PLACEHOLDER", _
                                                                                  sScliente, _
                                                                                  sIP, _
                                                                                  eResultadoAceptaCondiciones, _
                                                                                  sScapadeTipo2, _
                                                                                  sCondicions, _
                                                                                  Version.sVersion, _
                                                                                  "ES")
                            Catch ex As Exception
                            End Try
                        Else
                            Return
                        End If

                    End If
                Catch ex As Exception
                End Try

                ' Declared as Object, so IniciaDespuesDeNew and Show are late-bound calls. Only
                ' the plain main view gets IniciaDespuesDeNew on this path, and creation errors
                ' are shown and logged.
                Dim oMainView As Object = Nothing

                ' ----- Hemos de abrir la ventana principal.

                Try
                    If ModelLocator.GetInstance.bParamEsCylarelMediCare Then
                        oMainView = New MainViewCYLARELMediCare
                    ElseIf ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
                        oMainView = New MainViewCYLARELMediCare
                    Else
                        Dim dFechaHoraNew As DateTime = Now
                        LogAlroza.EscribirEventLog("---------- Antes de New mainView", "")

                        oMainView = New MainView

                        LogAlroza.EscribirEventLog("---------- Despues de New mainView", "")
                        Dim dFechaHoraIniciadespues As DateTime = Now

                        LogAlroza.EscribirEventLog("---------->Antes de mainView.IniciaDespuesDeNew", "")
                        oMainView.IniciaDespuesDeNew()
                        LogAlroza.EscribirEventLog("<----------Después de mainView.IniciaDespuesDeNew", "")
                        Dim dFechaHoraMVIniciativoDespues As DateTime = Now
                    End If
                Catch ex As Exception
                    MsgBox("Error iniciando la aplicacion. Inténtelo de nuevo: " & ex.Message)
                    LogAlroza.EscribirEventLog("Error en (mainView=new mainview): " & ex.Message, "")
                End Try

                LogAlroza.EscribirEventLog("Esconde pantalla login", "")

                Try
                    LogAlroza.EscribirEventLog("Muestra pantalla principal", "")
                    oMainView.Show()
                Catch ex As Exception
                    MsgBox("Error iniciando la aplicacion. Inténtelo de nuevo: " & ex.Message)
                    LogAlroza.EscribirEventLog("Error al mostrar la aplicacion: " & ex.Message, "")
                End Try

                ' -- Ocultamos  login
                Me.Hide()

            ElseIf CondicionesDeUso() Then
                ' -- ENTRAMOS
                Try
                    LogAlroza.EscribirEventLog("Antes de Utilidades.IniciamosAplicacion", "")
                    If Utilidades.IniciamosAplicacion(True) Then

                        Dim oMainView As Object = Nothing

                        ' ----- Hemos de abrir la ventana principal.
                        If ModelLocator.GetInstance.bParamEsCylarelMediCare Then
                            oMainView = New MainViewCYLARELMediCare
                        ElseIf ModelLocator.GetInstance.bParamEsCylarelMediCareOFT Then
                            oMainView = New MainViewCYLARELMediCare
                        Else
                            oMainView = New MainView
                        End If

                        oMainView.IniciaDespuesDeNew()

                        ' -- Ocultamos  login y mostramos mainView
                        oMainView.Show()
                        Me.Hide()
                    End If

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "Login")
                    MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.error_iniciando_aplicacion, MsgBoxStyle.Critical)
                End Try
            End If

            ' Written after either branch of a successful login. The "F" variant uses its own
            ' labels.
            If bParametroEsCylarelMediCareOFT Then
                Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance().Cliente.CLIENTE, "", "LOGIN LORSAREX", dFechaHoraInicio, Date.Now(), "INICIO APLICACION LORSAREX", "Login.xaml.vb", "", "", "", "", "", "", "", "", "")
            Else
                Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance().Cliente.CLIENTE, "", "LOGIN", dFechaHoraInicio, Date.Now(), "INICIO APLICACION", "Login.xaml.vb", "", "", "", "", "", "", "", "", "")
            End If

            ' Closing this window raises Login_Closing, which installs any downloaded version that
            ' is pending.
            Me.Close()
        ElseIf (bErrorBasedeDatos Or IntentosLogin = 3) Then
            Call LogAlroza.EscribirEventLog("Error Login", "Login.4")
            If (bErrorBasedeDatos) Then
                Call LogAlroza.EscribirEventLog("Error Login", "Login.5. Error BD")
            End If

            If (IntentosLogin = 3) Then
                Call LogAlroza.EscribirEventLog("Error Login", "Login.5. Intentos=3")
            End If
            Application.Current.Shutdown()
        End If

        Call LogAlroza.EscribirEventLog("Cierra pantalla login", "")
    End Sub

    ''' <summary>
    ''' Shows the terms page matching the MedCare flags. On acceptance it records the acceptance
    ''' with the local IP and the zero-padded client code, and returns True even if recording fails,
    ''' which is only logged. It returns False when the dialog does not return True.
    ''' </summary>
    Private Function CondicionesDeUso() As Boolean

        Dim ventanaCondiciones As Object = Nothing

        Dim sScapadeTipo As String = ""

        If ModelLocator.GetInstance().bParamEsCylarelMediCareOFT Or ModelLocator.GetInstance().bParamEsCylarelMediCare Then
            Dim cURLcondicionesFINAL As String = Cylarel.Midetec.Aplicacion.Resources.Strings.url_condiciones_lorsarex_new

            ventanaCondiciones = New View.Comun.CondicionesView2(cURLcondicionesFINAL)

            sScapadeTipo = "LorsaRex"

        Else
            Dim cURLcondicionesFINAL As String = Cylarel.Midetec.Aplicacion.Resources.Strings.url_condiciones_alroza_new
            ventanaCondiciones = New View.Comun.CondicionesView2(cURLcondicionesFINAL)
            sScapadeTipo = "Alroza"

        End If

        Dim bAceptoCondiciones As Boolean = False

        If ventanaCondiciones.ShowDialog() Then
            bAceptoCondiciones = True
            Try
                Dim sIP As String = Modulos.Utilidades.sDameIPLocal
                Dim ErrorCode As Integer = -99
                Dim sCondiciones As String = ""
                Dim sVersionCondiciones As String = ""

                Dim sCliente As String = Me.txtCodigo.Text.PadLeft(10, "0")


                Me.oWS.GuardaRegistreAceptacioCondicionsALROZA("WS_USER_PLACEHOLDER", _
                                                                  "WS_PASSWORD_PLACEHOLDER", _
                                                                  sCliente, _
                                                                  sIP, _
                                                                  ErrorCode, _
                                                                  sScapadeTipo, _
                                                                  sCondiciones, _
                                                                  sVersionCondiciones, _
                                                                  "ES")

            Catch ex As Exception
                LogAlroza.EscribirEventLog("Error al guardar aceptación codiciones alroza. " & ex.Message, "CondicionesDeUso")
            End Try

        End If

        Return bAceptoCondiciones

    End Function


#Region "DEMOs"
    Private Sub OpenAlrozaDirect(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim oInfo As System.Diagnostics.Process
        ' The URL comes from the string resources and is opened through the shell's default
        ' handler.
        oInfo = System.Diagnostics.Process.Start(Cylarel.Midetec.Aplicacion.Resources.Strings.url_alroza_direct)
    End Sub

#End Region


#Region "SUBPROCIS"

    ''' <summary>
    ''' Runs on a separate STA thread. The thread first takes the window's culture, so that the
    ''' resource text and its upper-casing follow the chosen language. ShowDialog blocks this thread
    ''' until the window closes or the thread is aborted, and errors are swallowed.
    ''' </summary>
    Private Sub CreaVentanaEspera()

        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = ci
        Try
            Dim oVentanaEspera As View.ProgressBar.ProgressDialogEspera

            Dim cTextoMostrar As String = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_espera
            oVentanaEspera = New View.ProgressBar.ProgressDialogEspera(80, cTextoMostrar.ToUpper)

            Try
                oVentanaEspera.ShowDialog()
            Catch ex As InvalidOperationException
            End Try
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Wait window with a fixed text, used while the update check runs in Login.
    ''' </summary>
    Private Sub CreaVentanaEspera_2()

        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = ci
        Try
            Dim oVentanaEspera As View.ProgressBar.ProgressDialogEspera

            Dim cTextoMostrar As String = "Iniciamos aplicación"
            oVentanaEspera = New View.ProgressBar.ProgressDialogEspera(80, cTextoMostrar.ToUpper)

            Try
                oVentanaEspera.ShowDialog()
            Catch ex As InvalidOperationException
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wait window used while ClickOnce installs the update. Login aborts it once Update returns or
    ''' fails.
    ''' </summary>
    Private Sub CreaVentanaEspera_3()

        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = ci
        Try
            Dim oVentanaEspera As View.ProgressBar.ProgressDialogEspera

            Dim cTextoMostrar As String = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_instalando_version
            oVentanaEspera = New View.ProgressBar.ProgressDialogEspera(80, cTextoMostrar.ToUpper)

            Try
                oVentanaEspera.ShowDialog()
            Catch ex As InvalidOperationException
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenCylarelWorld(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim oInfo As System.Diagnostics.Process
        oInfo = System.Diagnostics.Process.Start(Cylarel.Midetec.Aplicacion.Resources.Strings.url_cylarel_en_el_mundo)
    End Sub

    Private Sub MailClickHandler(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim hlk As Hyperlink = CType(sender, Hyperlink)
        Dim oInfo As System.Diagnostics.Process
        ' The Tag of the clicked hyperlink holds the address, trimmed and prefixed with mailto: so
        ' that the shell opens the mail client.
        oInfo = System.Diagnostics.Process.Start("mailto:" + hlk.Tag.ToString.Trim)
    End Sub

    ''' <summary>
    ''' Opens the access-request mail dialog. The view model's RequestClose sets DialogResult
    ''' through closeMailPopup, which closes the modal. The "{0}" in the message text becomes a line
    ''' break, and the login window is disabled until the dialog returns.
    ''' </summary>
    Private Sub OpenMailPopup(ByVal sender As Object, ByVal e As RoutedEventArgs)
        popup = New PopupMail()
        popup.Title = Cylarel.Midetec.Aplicacion.Resources.Strings.solicitar_acceso

        Dim oViewModel As New ViewModel.ViewModelPopupMail()

        AddHandler oViewModel.RequestClose, AddressOf closeMailPopup
        Dim oMailVO As New Model.MailVO(Cylarel.Midetec.Aplicacion.Resources.Strings.mensaje_solicitud_clave.Replace("{0}", vbCrLf))
        oMailVO.Tipo = 1
        oMailVO.Asunto = Cylarel.Midetec.Aplicacion.Resources.Strings.solicitar_acceso
        oViewModel.Mail = oMailVO
        popup.DataContext = oViewModel
        ' The request is sent behind the wait window, which covers this window.
        Modulos.Utilidades.SetOwnerParaVentanaEspera(Me)
        Me.IsEnabled = False
        popup.Owner = Me
        popup.ShowDialog()
        Me.IsEnabled = True
    End Sub

    ''' <summary>
    ''' Asks for a client code and, on the send button ("D"), requests a temporary password through
    ''' the wait window and shows whether that worked. An empty code only shows a warning. Cancel
    ''' just re-enables the window.
    ''' </summary>
    Private Sub OpenMailRecordarContrasenya(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim vopPopUpMsgBoxGeneral As New PopUpMsgBoxGeneral

        vopPopUpMsgBoxGeneral.Title = Cylarel.Midetec.Aplicacion.Resources.Strings.solicitar_acceso
        Dim oMailVO As New Model.MailVO(Cylarel.Midetec.Aplicacion.Resources.Strings.mensaje_solicitud_clave.Replace("{0}", vbCrLf))
        oMailVO.Tipo = 3
        oMailVO.Asunto = Cylarel.Midetec.Aplicacion.Resources.Strings.solicitar_acceso
        vopPopUpMsgBoxGeneral.DataContext = Me.DataContext
        vopPopUpMsgBoxGeneral.btnIzqdo.Visibility = Windows.Visibility.Collapsed
        vopPopUpMsgBoxGeneral.btnCentral.Visibility = Windows.Visibility.Visible
        vopPopUpMsgBoxGeneral.btnDcho.Visibility = Windows.Visibility.Visible
        Dim scmTexto As String = ""
        scmTexto = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_1_crear_contrasenya_nueva

        scmTexto = scmTexto & vbCr & Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_2_crear_contrasenya_nueva
        vopPopUpMsgBoxGeneral.txtTextoMsgBox.Text = scmTexto
        vopPopUpMsgBoxGeneral.btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.cancelar
        vopPopUpMsgBoxGeneral.btnDcho.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.enviar
        vopPopUpMsgBoxGeneral.labelTxtEntrada.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.cliente

        vopPopUpMsgBoxGeneral.stkTextoInput.Visibility = Windows.Visibility.Visible

        Dim filaCliente As GridLength
        filaCliente = New GridLength(45)
        vopPopUpMsgBoxGeneral.filaCliente.Height = filaCliente
        vopPopUpMsgBoxGeneral.stkTextoInput.Height = 100
        vopPopUpMsgBoxGeneral.txtTextoMsgBox.Height = 100

        Me.IsEnabled = False
        vopPopUpMsgBoxGeneral.Height = 250
        Try
            vopPopUpMsgBoxGeneral.Owner = Me
        Catch ex As Exception
        End Try

        vopPopUpMsgBoxGeneral.ShowDialog()


        If vopPopUpMsgBoxGeneral.sBotonSeleccionado = "D" And String.IsNullOrEmpty(vopPopUpMsgBoxGeneral.txtInput.Text) Then
            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.debe_introducir_codigo_cliente, MsgBoxStyle.Exclamation, "LOGIN")
            vopPopUpMsgBoxGeneral.Close()
            vopPopUpMsgBoxGeneral = Nothing
            Me.IsEnabled = True
            Return
        ElseIf vopPopUpMsgBoxGeneral.sBotonSeleccionado = "D" Then
            ' --- Desbloqueo de contraseña

            ' --- Requerimientos.
            Dim eRetorno As Modulos.Enumeraciones.eErrores = Modulos.Enumeraciones.eErrores.enumERROR
            Dim sErrorPasswordSAP As String = ""

            ' Pads with zeros and cuts to 10 characters: "123" becomes "0000000123", and
            ' "123456789012" keeps its first ten characters, "1234567890".
            Dim sCliente As String = vopPopUpMsgBoxGeneral.txtInput.Text.ToString.Trim
            sCliente = sCliente.PadLeft(10, "0")
            sCliente = sCliente.Substring(0, 10)
            Dim clasebusqueda As ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS = Nothing

            ' ----- Consultamos parámetros para la ventana de espera
            eRetorno = Modulos.Enumeraciones.eErrores.enumERROR
            sErrorPasswordSAP = ""
            Dim sID As String = ""
            Dim txtMensajeEspera As String = ""

            Dim ofertaDefecto As ClassLibraryAlroza.EntidadesAlroza.clsOferta = Nothing
            Dim listMonturas As ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista = Nothing
            Dim oAgenteTrazador As INFO_AGENTESTRAZADOR = Nothing
            Dim listaAgentesTrazador As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = Nothing
            Dim sXMLInputVarios As String = ""
            Dim oReceta As ClassLibraryAlroza.EntidadesAlroza.clsReceta = Nothing
            Dim listaRecetas As ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista = Nothing
            Dim oPedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
            Dim sError As String = ""
            Dim sDataPedido As String = ""
            Dim oPedidoRetorno As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing
            Dim oIOJO As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT = Nothing
            Dim listaZGAFAS As ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS = Nothing
            Dim sXMLInputOferta As String = ""
            Dim siBonusStr As String = ""
            Dim sFechaInicioBonus As String = ""
            Dim pToken As Object = Nothing
            Dim pServiceClient As Object = Nothing

            Try
                txtMensajeEspera = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_login
                txtMensajeEspera = txtMensajeEspera.Replace("{0}", sCliente)
                ' Runs the temporary-password service behind the wait window. The client code is
                ' passed in the slot that Login fills with sID, and sID is passed further along.
                ' Only eRetorno and sID are read afterwards.
                Utilidades.AbrirVentanaEspera(eServicios.eClientesCrearPwdTemporal, txtMensajeEspera, eRetorno, sErrorPasswordSAP, ofertaDefecto, listMonturas, oAgenteTrazador, listaAgentesTrazador, sXMLInputVarios, oReceta, listaRecetas, oPedido, sCliente, "", "", Nothing, siBonusStr, sFechaInicioBonus, sXMLInputOferta, oPedidoRetorno, oIOJO, False, listaZGAFAS, "", sError, "", sID, sDataPedido, clasebusqueda, Nothing, pToken, pServiceClient)

            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "Login.xaml.vb.OpenMailRecordarContrasenya")
                ' Disabled before the client pop-up; the window is usable again after the error.
                Me.IsEnabled = True
                Throw ex
                ' --- NO SEGUIMOS

            End Try

            ' --- Tratamiento de error.
            vopPopUpMsgBoxGeneral.Close()
            vopPopUpMsgBoxGeneral = Nothing

            Dim txtTextoMesanje As String = ""
            ' On success, the "{0}" in the text is replaced by sID, which stays empty unless the
            ' wait-window call writes to it.
            If eRetorno = Modulos.Enumeraciones.eErrores.enumOK Then
                txtTextoMesanje = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_cambio_password
                txtTextoMesanje = txtTextoMesanje.Replace("{0}", sID)
            Else
                txtTextoMesanje = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_error_crear_password
            End If

            vopPopUpMsgBoxGeneral = New PopUpMsgBoxGeneral

            With vopPopUpMsgBoxGeneral
                .txtTextoMsgBox.Text = txtTextoMesanje
                .btnDcho.Visibility = Windows.Visibility.Collapsed
                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Visibility = Windows.Visibility.Visible
                .btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
            End With

            Try
                vopPopUpMsgBoxGeneral.Owner = Me
            Catch ex As Exception
                'NO PASA NADA
            End Try

            vopPopUpMsgBoxGeneral.ShowDialog()

            vopPopUpMsgBoxGeneral.Close()
            vopPopUpMsgBoxGeneral = Nothing
        End If

        Me.IsEnabled = True
    End Sub

    Private Sub closeMailPopup()
        ' Setting DialogResult on a modal window closes it and makes ShowDialog in OpenMailPopup
        ' return.
        popup.DialogResult = True
    End Sub

    ''' <summary>
    ''' Applies the chosen culture to the UI thread, the shared model and the localisation settings.
    ''' The puente titles are read after the thread culture changes so that they follow it.
    ''' </summary>
    Private Sub cmbIdioma_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        ci = New Globalization.CultureInfo(CStr(cmbIdioma.SelectedItem.key))
        ModelLocator.GetInstance().ci = New Globalization.CultureInfo(CStr(cmbIdioma.SelectedItem.key))

        Thread.CurrentThread.CurrentCulture = ci
        Thread.CurrentThread.CurrentUICulture = ci
        Westwind.Wpf.Controls.LocalizationSettings.Current.CurrentCulture = ci

        ModelLocator.GetInstance.Lenguaje = ci.Name
        ModelLocator.GetInstance.sTituloPuenteModificado = Cylarel.Midetec.Aplicacion.Resources.Strings.puente
        ModelLocator.GetInstance.sTituloPuenteOriginal = Cylarel.Midetec.Aplicacion.Resources.Strings.puente

    End Sub
#End Region

#End Region

#Region "Ventana"

    Private Sub appBar_MouseLeftButtonDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    ''' <summary>
    ''' Close raises Login_Closing and its pending install first. End then stops the process at
    ''' once.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.Close()
        End
    End Sub

    Private Sub btnMinimize_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.WindowState = Windows.WindowState.Minimized
    End Sub


    ''' <summary>
    ''' On an activation with nothing selected, the thread's culture, or "en-GB" in one Mode, is
    ''' applied. The combo then gets the first item with the same two-letter prefix, which applies
    ''' that item's culture. For example, a thread culture of "en-US" first sets "en-US", but the
    ''' list order selects "en-GB", and that becomes the culture. The first activation also starts a
    ''' serializer warm-up and reads the MedCare parameter. In the two version Modes it downloads
    ''' any newer version. It always ends by focusing the client box.
    ''' </summary>
    Private Sub Login_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        Dim idiomaPorDefecto As String

        If cmbIdioma.SelectedItem Is Nothing Then

            idiomaPorDefecto = Threading.Thread.CurrentThread.CurrentCulture.IetfLanguageTag
            If (ModelLocator.GetInstance().Mode = "ALROZAFFS") Then
                idiomaPorDefecto = "en-GB"
            End If

            ci = New Globalization.CultureInfo(idiomaPorDefecto)
            ModelLocator.GetInstance().ci = New Globalization.CultureInfo(idiomaPorDefecto)
            Threading.Thread.CurrentThread.CurrentCulture = ci
            Threading.Thread.CurrentThread.CurrentUICulture = ci
            Westwind.Wpf.Controls.LocalizationSettings.Current.CurrentCulture = ci
            ModelLocator.GetInstance.Lenguaje = ci.Name
            ModelLocator.GetInstance.sTituloPuenteModificado = Cylarel.Midetec.Aplicacion.Resources.Strings.puente

            For Each idioma As KeyValuePair(Of String, String) In Me.cmbIdioma.Items
                If idioma.Key.Substring(0, 2) = idiomaPorDefecto.Substring(0, 2) Then
                    Me.cmbIdioma.SelectedItem = idioma
                    Exit For
                End If
            Next

        End If

        ' ----- INI COTS-220 REDISEÑO UI
        Dim sVersionNueva As String = ""

        If bPrimeraVez Then


            Try
                ' The warm-up runs on its own thread so that it does not delay the window.
                Dim oThread As New Thread(AddressOf CreaSerializesParaDatosIntegrados)
                oThread.Start()
            Catch ex As Exception

            End Try

            aParametrosClassic = System.Environment.GetCommandLineArgs

            ' Parseo el parámetro
            Dim sParametroMedcare As String = ""
            ' Concatenating with "" turns a missing parameter, Nothing, into an empty string, so
            ' Trim does not fail.
            sParametroMedcare = "" & Me.GetQueryStringParameters.Item("MedCare")

            Try
                If sParametroMedcare.Trim.ToUpper = "O" Then

                    bParametroEsCylarelMediCare = True
                    ModelLocator.GetInstance().bParamEsCylarelMediCare = True

                ElseIf sParametroMedcare.Trim.ToUpper = "F" Then

                    bParametroEsCylarelMediCareOFT = True
                    ModelLocator.GetInstance().bParamEsCylarelMediCareOFT = True

                End If
            Catch ex As Exception
                Call LogAlroza.EscribirEventLog("Error buscando MedCare.", "login_loaded")
            End Try

            ' ----- COntrolamos si ya tenemos nueva versión.
            If ModelLocator.GetInstance().Mode = "SOLNELOR" Or ModelLocator.GetInstance().Mode = "ALROZA" Then
                Dim bHayNuevaVersionAlroza As Boolean = False
                Dim scmError As String = ""

                Try

                    ' Cleared only here, so the one-time block repeats on later activations in
                    ' Modes that do not enter this branch.
                    bPrimeraVez = False

                    ' ----- Miramos si tenemos nueva versión.
                    scmError = ""

                    Try

                        ' In both Modes the flag is set and the GoTo jumps straight to the
                        ' download check.
                        If ModelLocator.GetInstance().Mode = "SOLNELOR" Then bHayNuevaVersionAlroza = True : GoTo controlversio
                        If ModelLocator.GetInstance().Mode = "ALROZA" Then bHayNuevaVersionAlroza = True : GoTo controlversio
                        ' ----- INI Busca versión mitjançant base de dades.
                        '       Analitza l'existencia d'un fitxer de localDatabase. Obté la versión i la compara amb la que ha

                        Dim aFileDBalroza As Array = Directory.GetFiles(Utilidades.FolderAlroza, "*Alroza_v0.4.db")
                        Dim sfile As String = ""
                        If aFileDBalroza.Length > 0 Then

                            ' --- Actualizacions de LDB de AlroZa
                            Dim sVersionesAlroZa As String = "#"

                            For Each x As Object In aFileDBalroza
                                sfile = x.ToString
                                sfile = sfile.Substring(sfile.LastIndexOf("\") + 1)
                                If sVersionesAlroZa.Contains("#" & sfile.Substring(0, sfile.IndexOf("_")) & "#") = False Then
                                    sVersionesAlroZa = sVersionesAlroZa & sfile.Substring(0, sfile.IndexOf("_")) & "#"

                                End If
                            Next

                            Dim sURLWebService As String = ""
                            Try
                                sURLWebService = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")

                            Catch ex As Exception
                                'No pasa nada.
                            End Try
                            Dim WSAlrozabox As New Cylarel.Midetec.Aplicacion.ValriRia.Service1
                            WSAlrozabox.Url = sURLWebService
                            WSAlrozabox.Timeout = 10000
                            Dim sVersio As String = "" : sVersio = Version.sVersion
                            bHayNuevaVersionAlroza = WSAlrozabox.NuevaVersionNoCO(sVersionesAlroZa, sVersio)


                        End If
                    Catch ex As Exception
                        LogAlroza.EscribirEventLog("Login_Activated. Error: " & ex.Message, "")

                    End Try


controlversio:
                    If bHayNuevaVersionAlroza = False Then
                        ' -- SI NO HAY VERSION NUEVA PUES NADA
                        LogAlroza.EscribirEventLog("Login_Activated. No permitimos bajar nuava versión.", "")
                        GoTo salegit
                    End If

                    ' The MedCare variants download from their own folder on the version server.
                    If bParametroEsCylarelMediCare Or bParametroEsCylarelMediCareOFT Then
                        Version.url = Version.url.Replace("/Versiones/alroza", "/Versiones/lorsarex")
                    End If

                    ' A result of 1 means a newer version exists. It is downloaded now, and
                    ' Login_Closing installs it through _FicheroNuevaVersion. Download errors are
                    ' only logged.
                    If Version.ComprovarCambioVersion(sVersionNueva, scmError) = 1 Then

                        ' ------ Hay nueva actualización.
                        Try
                            _FicheroNuevaVersion = sVersionNueva

                            ' ----- Finalmente bajamos los ficheros.
                            LogAlroza.EscribirEventLog("Instala nueva version " & sVersionNueva & ". ", "")

                            Version.ActualizarVersion(False)
                            LogAlroza.EscribirEventLog("Version " & sVersionNueva & " instalada. ", "")

                        Catch ex As Exception
                            LogAlroza.EscribirEventLog("Version: " & Version.sVersion & ".Error al instalar nueva version " & sVersionNueva & ". " & ex.Message, "")
                        End Try
                    Else
                        If scmError <> "" Then
                            LogAlroza.EscribirEventLog("Error al buscar nueva versión: " & scmError, "")
                        End If
                        LogAlroza.EscribirEventLog("No hay nueva versión. Versión actual: " & Version.sVersion & ". Nueva versión: " & sVersionNueva, "")
                    End If

salegit:

                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error al buscar nueva versión " & sVersionNueva & ". ", "")
                Finally
                End Try

            End If

        End If

        ' The client box gets focus on every activation, not only the first.
        Me.txtCodigo.Focus()

    End Sub

    ''' <summary>
    ''' Builds XmlSerializers for two client types in both the service's and the library's versions.
    ''' The first serializer for a type generates its serialization code, which is slow, so doing it
    ''' early on a background thread saves that time when the types are first used. The log shows
    ''' the time each pair took.
    ''' </summary>
    Private Sub CreaSerializesParaDatosIntegrados()

        Call LogAlroza.EscribirEventLog("getdatosclienteintegrados inici serializes WS " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
        ' SERIALIZA ordenadamente
        Dim serializerWS2 As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.clsClienteAreaVenta))
        Dim serializerWS1 As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(Cylarel.Midetec.Aplicacion.WSAlrozaSOAP.clsClienteDatos))
        Call LogAlroza.EscribirEventLog("getdatosclienteintegrados fi serializes WS" & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
        ' Desde ALROZA
        Call LogAlroza.EscribirEventLog("getdatosclienteintegrados inici serializes Alroza " & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
        Dim serializer2 As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta))
        Dim serializer1 As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos))
        Call LogAlroza.EscribirEventLog("getdatosclienteintegrados fi serializes Alroza" & Format(Now, "yyyy-MM-dd HH:mm:ss.fff"), "")
    End Sub

    ''' <summary>
    ''' Reads a fixed image path, encodes it as Base64 and sends it through
    ''' ServicioZaldaNix.GuardaArchivo with fixed test texts, then shows the reply. A missing file
    ''' throws to the caller.
    ''' </summary>
    Public Sub MostrarDatosZaldaNix()

        Dim oZaldaNix As New Cylarel.Midetec.Aplicacion.ServRefZaldaNix.IwcfZaldaNixClient
        Dim resultado As String = ""

        Dim bmp As Byte()
        Dim sPath As String = "c:\forma_copiada.jpg"

        bmp = System.IO.File.ReadAllBytes(sPath)
        Dim str As String = Convert.ToBase64String(bmp)

        resultado = Servicios.ServicioZaldaNix.GuardaArchivo(str, "Prova asunto", "Prova Cuerpo", "Prova Sucursal", "Prova idCliente")

        MsgBox(resultado)

    End Sub

    Dim bBorrarCaracter As Boolean = False
    Private Sub txtClave_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles txtClave.KeyDown

    End Sub
    ''' <summary>
    ''' Rejects characters that take two bytes under the code page passed. If the last character
    ''' typed converts to two bytes, the whole password is cleared and a warning shown. Clearing
    ''' raises this event again with an empty password, which returns at the length check.
    ''' </summary>
    Private Sub txtClave_PasswordChanged(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles txtClave.PasswordChanged

        bBorrarCaracter = False

        If txtClave.Password.Length = 0 Then
            Exit Sub
        End If

        Dim cCaracter As Char = CChar(txtClave.Password.Substring(txtClave.Password.Length - 1, 1))

        Dim aBytes() As Byte = Modulos.Utilidades.RetornaBytesDeChar(cCaracter, 932)

        If aBytes.Length = 2 Then
            txtClave.Password = ""
            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_caracter_no_valido)
            bBorrarCaracter = True
            e.Handled = True
            Exit Sub

        End If

    End Sub


    ''' <summary>
    ''' For a network-deployed application, the query of the activation URI is parsed. Otherwise the
    ''' first argument after the executable path is parsed as a query string, such as
    ''' "MedCare=O&amp;cliente=123". Any failure returns an empty collection, so Item gives Nothing.
    ''' As a side effect, aParametrosClassic is refreshed.
    ''' </summary>
    Private Function GetQueryStringParameters() As System.Collections.Specialized.NameValueCollection
        Dim queryString As New System.Collections.Specialized.NameValueCollection

        Try
            If System.Deployment.Application.ApplicationDeployment.IsNetworkDeployed = True Then

                Dim uriString As String = System.Deployment.Application.ApplicationDeployment.CurrentDeployment.ActivationUri.Query
                queryString = System.Web.HttpUtility.ParseQueryString(uriString)
            Else
                Try
                    aParametrosClassic = System.Environment.GetCommandLineArgs
                    If aParametrosClassic.Count >= 2 Then
                        Dim sParam1 As String
                        sParam1 = aParametrosClassic(1)
                        queryString = System.Web.HttpUtility.ParseQueryString(sParam1)
                    End If

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.Message, "GetQueryStringParameters")

                End Try
            End If
        Catch ex As Exception

        End Try

        Return queryString
    End Function

    ''' <summary>
    ''' Installs a version downloaded by Login_Activated when Version reports one pending, in the
    ''' two version Modes only. Errors do not stop the window from closing.
    ''' </summary>
    Private Sub Login_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If Version.VersionPendiente Then
            ' ----- Instalamos la versión pendiente.
            Try
                If ModelLocator.GetInstance().Mode = "SOLNELOR" Or ModelLocator.GetInstance().Mode = "ALROZA" Then
                    LogAlroza.EscribirEventLog("Va a instalar la nueva versión. Antes de Version.Instalar", "")
                    Version.Instalar(False, _FicheroNuevaVersion)
                End If
            Catch ex As Exception

            End Try


        End If


    End Sub

#End Region

#Region "Carga"

    ''' <summary>
    ''' Reads the launch parameters and sets the MedCare flags. It fills the client code from the
    ''' query or, failing that, from the saved default. When a client exists and the keep-alive
    ''' service reports an open session, it selects the session language and logs in without the
    ''' credential check, provided a "tipo" was given.
    ''' </summary>
    Private Sub Login_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded
        Dim sCliente As String
        Dim sURLWebServiceBridaVia As String

        Try
            Call LogAlroza.EscribirEventLog("Idioma:" & GetQueryStringParameters().Item("idioma"), "")
            Call LogAlroza.EscribirEventLog("Cliente:" & GetQueryStringParameters().Item("cliente"), "")
            Call LogAlroza.EscribirEventLog("Tipo:" & GetQueryStringParameters().Item("tipo"), "")
            Call LogAlroza.EscribirEventLog("MedCare:" & GetQueryStringParameters().Item("MedCare"), "")

        Catch ex As Exception
            'NO QUEJARSE
        End Try

        aParametrosClassic = System.Environment.GetCommandLineArgs

        ' Parseo el parámetro
        Dim sParametroMedcare As String = ""
        sParametroMedcare = "" & GetQueryStringParameters().Item("MedCare")

        Try
            If sParametroMedcare.Trim.ToUpper = "O" Then

                bParametroEsCylarelMediCare = True
                ModelLocator.GetInstance().bParamEsCylarelMediCare = True

            ElseIf sParametroMedcare.Trim.ToUpper = "F" Then

                bParametroEsCylarelMediCareOFT = True
                ModelLocator.GetInstance().bParamEsCylarelMediCareOFT = True

            End If
        Catch ex As Exception
            Call LogAlroza.EscribirEventLog("Error buscando MedCare.", "login_loaded")
        End Try


        sCliente = ""
        ' Prefixed with "" so that a missing parameter becomes an empty string before Trim.
        sCliente = "" & GetQueryStringParameters().Item("cliente")

        If String.IsNullOrEmpty(sCliente.Trim) Then
            sCliente = System.Configuration.ConfigurationManager.AppSettings("ClienteDefectoIU")
        End If

        Me.txtCodigo.Text = sCliente

        sURLWebServiceBridaVia = ""
        Try
            sURLWebServiceBridaVia = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
            'No pasa nada.
        End Try

        ' Without a client code, from the query or the config, there is no session to resume, so
        ' the user logs in manually.
        If String.IsNullOrEmpty(sCliente) Then
            Return
        End If

        Me.sParametroLenguaje = "" & GetQueryStringParameters().Item("idioma")
        If String.IsNullOrEmpty(GetQueryStringParameters().Item("idioma")) Then
            Me.sParametroLenguaje = "es-ES"
        End If

        ' ----- Miramos si tiene sesión activa.
        If Not String.IsNullOrEmpty(sURLWebServiceBridaVia) Then
            Dim WSAlrozabox As New Cylarel.Midetec.Aplicacion.ValriRia.Service1
            WSAlrozabox.Url = sURLWebServiceBridaVia
            Try
                Dim sRetorno As String = ""
                ' "OK" means the session is still open. Any exception, including an unknown
                ' culture name below, is only logged, and manual login stays available.
                sRetorno = WSAlrozabox.MantenerSesionActiva(sCliente)
                If sRetorno = "OK" Then
                    bTieneQueLogin = False

                    ' Matches a combo entry only when the language is one of the six names listed
                    ' in the constructor, because the pair must equal an item by value.
                    Dim kvp As New KeyValuePair(Of String, String)(Me.sParametroLenguaje, New Globalization.CultureInfo(Me.sParametroLenguaje).NativeName)
                    Me.cmbIdioma.SelectedItem = kvp

                    Me.sParametroTIPO = GetQueryStringParameters().Item("tipo")

                    ' Without a "tipo", the method returns even though the session flag is
                    ' cleared. Login then still checks credentials, because its session branch
                    ' also needs a non-empty TIPO.
                    If String.IsNullOrEmpty(sParametroTIPO) Then
                        Return
                    Else
                        Call Login()
                    End If
                End If
            Catch ex As Exception
                Call LogAlroza.EscribirEventLog("Error comprobando mantenerSesionActiva", "login_loaded")
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Checks three registry keys in the local-machine hive. If any is missing on the three listed
    ''' Windows versions, it runs PowerShell with the "runas" verb, which asks for elevation and
    ''' needs UseShellExecute, to enable the framework features. It waits for that to finish and
    ''' then closes the application. The other two versions are left unchanged.
    ''' </summary>
    Private Sub CompruebaRequisitos()

        Dim oComputerInfo As New Microsoft.VisualBasic.Devices.ComputerInfo()
        Dim osname As String = ""
        osname = oComputerInfo.OSFullName.ToString
        Dim bNETv3_0 As Boolean = False
        Dim bNETv3_5 As Boolean = False
        Dim bWCF_WebService As Boolean = False

        ' Miramos si HTTPActicvation v3_0 está instalado
        bNETv3_0 = False
        Try
            Dim oRK As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\NET Framework Setup\NDP\v3.0\Setup\Windows Communication Foundation\HTTPActivation")
            If oRK IsNot Nothing Then
                bNETv3_0 = True
            End If
        Catch ex As Exception

        End Try

        ' Miramos si HTTPActicvation v3_5 está instalado
        bNETv3_5 = False
        Try
            Dim oRK As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\NET Framework Setup\NDP\v3.5")
            If oRK IsNot Nothing Then
                bNETv3_5 = True
            End If
        Catch ex As Exception

        End Try

        ' Miramos si SMTPActicvation está instalado
        Dim oRK2 As Microsoft.Win32.RegistryKey = Nothing
        bWCF_WebService = False
        Try
            oRK2 = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\NetTcpActivator")
            If oRK2 IsNot Nothing Then
                bWCF_WebService = True
            End If
        Catch ex As Exception

        End Try

        If bNETv3_5 And bNETv3_0 And bWCF_WebService Then

            ' Ok

        Else

            If osname.Contains("Windows 10") OrElse osname.Contains("Windows 8") OrElse osname.Contains("Windows 7") Then

                Dim process2 As New Process

                process2.StartInfo.UseShellExecute = True
                ' POWERSHELL v4
                process2.StartInfo.FileName = "powershell.exe"
                process2.StartInfo.Arguments = "Enable-WindowsOptionalFeature –FeatureName NetFx3 –Online;Enable-WindowsOptionalFeature –FeatureName WCF-HTTP-Activation –Online;Enable-WindowsOptionalFeature –FeatureName WCF-NonHTTP-Activation –Online"
                process2.StartInfo.Verb = "runas"

                process2.Start()
                process2.WaitForExit()

                Application.Current.ShutdownMode = Windows.ShutdownMode.OnMainWindowClose

                Me.Close()
                Application.Current.Shutdown()
                GoTo salesiesota
            ElseIf osname.Contains("XP") Then


            ElseIf osname.Contains("Vista") Then

            End If

        End If

salesiesota:

    End Sub


#End Region

#Region "CLICKONCE"
    ''' <summary>
    ''' Handler for Version.ExisteVersionNueva; closing runs Login_Closing.
    ''' </summary>
    Public Sub cerrar()
        Close()
    End Sub
#End Region


    Private Sub btnFB_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim oInfo As System.Diagnostics.Process
        ' Opens the URL from the string resources through the shell.
        oInfo = System.Diagnostics.Process.Start(Cylarel.Midetec.Aplicacion.Resources.Strings.url_fb_cylarel)
    End Sub

    ''' <summary>
    ''' Pings the SOAP service to keep the connection alive. The timer is stopped first so that a
    ''' slow call cannot overlap the next tick. Errors are ignored, and the restart in Finally sets
    ''' 15 s, so the pings come 15 s after each one ends.
    ''' </summary>
    Private Sub tTimerLogin_Elapsed(sender As System.Object, e As System.Timers.ElapsedEventArgs) Handles tTimerLogin.Elapsed

        tTimerLogin.Stop()
        Try
            Dim sRet As String = oWS.HelloWorld()
        Catch ex As Exception

        Finally
            tTimerLogin.Interval = 15000
            tTimerLogin.Start()

        End Try

    End Sub

    Private Sub btnIN_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim oInfo As System.Diagnostics.Process
        ' Opens the URL from the string resources through the shell's default handler.
        oInfo = System.Diagnostics.Process.Start(Cylarel.Midetec.Aplicacion.Resources.Strings.url_in_cylarel)

    End Sub

    Private Sub btnLN_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Dim oInfo As System.Diagnostics.Process
        ' Opens the URL from the string resources through the shell's default handler.
        oInfo = System.Diagnostics.Process.Start(Cylarel.Midetec.Aplicacion.Resources.Strings.url_ln_cylarel)
    End Sub

End Class
