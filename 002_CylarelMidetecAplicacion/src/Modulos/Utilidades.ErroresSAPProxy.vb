' Shared helpers for the WPF client: they load the sales-area recipient list with a prompt entry,
' map SAP password-check codes to messages, compress and decompress files with GZip, open modal
' windows and set up the system web proxy. Several helpers share state through the model object.
' Carga_Destinatarios relies on SetValorPrompt to put the prompt at the top of the list it keeps
' in the model. InstalaProxy stores the proxy user and password on the model so later calls reuse
' them. Service calls here go through AbrirVentanaEspera, and both callers treat a result code of
' zero as success.
Imports Cylarel.Midetec.Aplicacion.DAO
Imports System.Text
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Management
Imports System.Configuration
Imports System.Reflection
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Xml.Serialization
Imports System.Text.Encoding
Imports System.Globalization
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.Deployment.Application
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports MessagingToolkit.Barcode
Imports System.Windows
Imports System.Windows.Automation
Imports System.Web.Services.Protocols
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.View
Imports System.Net
Imports System.Net.Sockets
Imports System.Printing

Namespace Modulos
    Partial Module Utilidades

        ''' <summary>
        ''' Returns True when the recipient list is already loaded or loads without error, and False
        ''' on a nonzero service result or any exception. The service is called only while the
        ''' model's list is empty, so the prompt entry is added once, on the call that fetched the
        ''' list; repeated calls do not stack prompts.
        ''' </summary>
        Public Function Carga_Destinatarios() As Boolean
            Dim listDestinatarios As List(Of Estructuras.clsZES_DEST_MCIA)
            Dim iRet As Integer
            Try
                If (model.AreaVenta.listDESTINATARIOS.Count = 0) Then ' Si no tengo la lista la invoco a SAP
                    ' AbrirVentanaEspera is handed iRet; the code below treats any nonzero value
                    ' left in it as a failed fetch.
                    AbrirVentanaEspera(eServicios.eDestinatarios, Resources.Strings.ventana_espera_destinatarios, iRet)

                    If iRet <> 0 Then
                        MsgBox(Resources.Strings.envio_recetas_ningun_destinatario, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
                        Carga_Destinatarios = False
                        Exit Function
                    End If

                    Dim oClienteAreaVenta As EntidadesAlroza.clsClienteAreaVenta
                    oClienteAreaVenta = model.AreaVenta
                    ' If the fetch succeeds but returns no recipients, no prompt is inserted and
                    ' the function still returns True.
                    If oClienteAreaVenta.listDESTINATARIOS.Count > 0 Then
                        listDestinatarios = New List(Of Estructuras.clsZES_DEST_MCIA)
                        listDestinatarios = oClienteAreaVenta.listDESTINATARIOS
                        ' SetValorPrompt inserts a clsZES_DEST_MCIA whose NOMBRE is the prompt
                        ' text and whose CLIENTE and CIUDAD are empty, at index 0 of the same list
                        ' object the model holds. Code that reads the list must skip that first
                        ' entry.
                        SetValorPrompt(listDestinatarios, Resources.Strings.selecciona)
                        oClienteAreaVenta.listDESTINATARIOS = New List(Of clsZES_DEST_MCIA)
                        ' The list object now holding the prompt is stored back on the model's
                        ' area-of-sale entity.
                        oClienteAreaVenta.listDESTINATARIOS = listDestinatarios

                    End If
                    oClienteAreaVenta = Nothing
                End If
                Carga_Destinatarios = True
            Catch ex As Exception
                Carga_Destinatarios = False
            End Try
        End Function

        ''' <summary>
        ''' Walks up the WPF logical tree and returns the first ancestor whose concrete type name
        ''' matches TipoParent. The match ignores case and surrounding spaces, so "window " matches
        ''' a class named Window, but not a subclass with another name such as MainWindow. Because
        ''' the test sits at the loop's end, the first step is always taken, so uc.Parent itself is
        ''' never tested.
        ''' </summary>
        Public Function GetTopParent(ByVal uc As UserControl, ByVal TipoParent As String) As Window

            Dim parent As DependencyObject = uc.Parent

            Do
                parent = LogicalTreeHelper.GetParent(parent)
            Loop While parent.GetType().Name.Trim().ToUpper() <> TipoParent.Trim().ToUpper()

            ' The matched ancestor is returned as a Window, so TipoParent should name a Window
            ' type.
            Return parent
        End Function

        ''' <summary>
        ''' Shows a wait window while the tracer agent's connection is checked, and returns True
        ''' only when the check leaves iRet at zero. Exceptions are logged to the event log and then
        ''' rethrown, so callers see the error rather than a False result.
        ''' </summary>
        Public Function EsAgenteTrazadorConectado(ByRef oTrazador As INFO_AGENTESTRAZADOR) As Boolean
            Dim iRet As Integer
            Dim mensaje As String

            Try
                mensaje = Resources.Strings.ventana_espera_verifica_conexion_trazador
                ' The message resource carries a "{0}" placeholder. A positive ID fills it;
                ' otherwise the placeholder is removed and the leftover spaces trimmed.
                If oTrazador.ID > 0 Then
                    mensaje = mensaje.Replace("{0}", oTrazador.ID)
                Else
                    mensaje = mensaje.Replace("{0}", "").Trim
                End If
                AbrirVentanaEspera(eServicios.eVerificaConexionTrazador, mensaje, iRet, , , , oTrazador)
                EsAgenteTrazadorConectado = (iRet = 0)
                Exit Function

            Catch ex As Exception
                EsAgenteTrazadorConectado = False
                LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.EsAgenteTrazadorConectado")
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Maps a password-check return code to a localized message.
        ''' CaracteresNoPermitidosClaveAcceso and SignoInterrogacionNoPermitidoClaveAcceso share one
        ''' message. Codes that EsErrorSAP accepts but that are not listed here, such as
        ''' UsuarioInternetNoIniciado or DeudorInexistente, fall to the literal "Error en SAP".
        ''' </summary>
        Public Function GetMensajeErrorSAP(ByVal errorSAP As eRetBAPI_CUSTOMER_CHECKPASS_INET) As String
            Select Case errorSAP
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ErrorDesconocido
                    Return Resources.Strings.error_desconocido
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ErrorEjecucionBAPI
                    Return Resources.Strings.error_servicio_cambio_de_password
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoExiste
                    Return Resources.Strings.error_usuario_no_existe
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetYaExiste
                    Return Resources.Strings.error_usuario_ya_existe
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetBloqueado
                    Return Resources.Strings.error_usuario_bloqueado

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta
                    Return Resources.Strings.error_clave_incorrecta
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClavesAccesoNoCoinciden
                    Return Resources.Strings.error_caracteres_diferentes_clave_acceso
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_IntroducirNuevaClaveAcceso
                    Return Resources.Strings.error_introducir_nueva_clave

                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_CaracteresNoPermitidosClaveAcceso
                    Return Resources.Strings.error_caracteres_no_permitidos_clave_acceso
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_SignoInterrogacionNoPermitidoClaveAcceso
                    Return Resources.Strings.error_caracteres_no_permitidos_clave_acceso
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoNoPermitidas
                    Return Resources.Strings.error_clave_acceso_no_permitida
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_IncorrectaClaveAccesoMinimoCaracteres
                    Return Resources.Strings.error_numero_caracteres_minimo_en_clave
                Case eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PrimerosCaracteresDiferentesClaveAcceso
                    Return Resources.Strings.PrimerosCaracteresDiferentesClaveAcceso
                Case Else
                    Return "Error en SAP"
            End Select
        End Function

        Public Function EsErrorSAP(ByVal CodigoError As Integer) As Boolean
            ' Only membership in this fixed set matters. The order of the tests and the second
            ' test of 502, as rBAPICheckPass_DeudorInexistente, have no effect.
            Return CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoExiste Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetYaExiste Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetBloqueado Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClavesAccesoNoCoinciden Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_IntroducirNuevaClaveAcceso Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_CaracteresNoPermitidosClaveAcceso Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_SignoInterrogacionNoPermitidoClaveAcceso Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoNoPermitidas Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoIniciado Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_TipoUsuarioNoValido Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PeriodoValidezExcedidoUsuarioInternet Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_DeudorInexistente Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_IDAccionNoValido Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ErrorGenerarClaveAcceso Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioNoExisteRegistroMaestro Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_IncorrectaClaveAccesoMinimoCaracteres Or
                CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PrimerosCaracteresDiferentesClaveAcceso Or CodigoError = eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_PrimerosCaracteresNoPermitidosClaveAcceso
        End Function

        ''' <summary>
        ''' Inserts a prompt entry at index 0 of a list, passed late-bound as Object. The entry's
        ''' type is chosen from the full type name of the list's first element; the prompt text goes
        ''' into the display field and the key field is left empty. An unrecognized element type, an
        ''' empty list or any other exception yields a plain String built from the prompt instead.
        ''' </summary>
        Public Sub SetValorPrompt(ByRef lista As Object, ByVal literalPrompt As String)
            Dim valuePair As Object = Nothing
            Try
                ' Reading element 0 throws on an empty list, so an empty list always takes the
                ' catch path.
                Select Case lista(0).GetType().FullName
                    Case "Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair"
                        valuePair = New ValuePair("", literalPrompt)
                    Case "Cylarel.Midetec.Aplicacion.OFT_LENDAT"
                        valuePair = New OFT_LENDAT
                        valuePair.PARAM = ""
                        valuePair.NOM_PARAM = literalPrompt
                    Case "Cylarel.Midetec.Aplicacion.OFT_VALFIJ"
                        valuePair = New OFT_VALFIJ
                        valuePair.VALOR_PARAM = ""
                        valuePair.NOM_PARAM = literalPrompt
                    Case "Cylarel.Midetec.Aplicacion.OFT_LENTES"
                        valuePair = New OFT_LENTES
                        valuePair.JER_EDI_NET = ""
                        valuePair.DESC_EDI_NET = literalPrompt
                    Case "Cylarel.Midetec.ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA"
                        valuePair = New Estructuras.clsZES_DEST_MCIA
                        valuePair.NOMBRE = literalPrompt
                        valuePair.CLIENTE = ""
                        valuePair.CIUDAD = ""
                    Case Else
                        valuePair = New String(CType(literalPrompt, Char()))
                End Select
            Catch ex As Exception
                valuePair = New String(CType(literalPrompt, Char()))
            Finally
                ' The insertion sits in Finally so that the String fallback set in Catch is
                ' inserted as well.
                If Not valuePair Is Nothing Then
                    lista.Insert(0, valuePair)
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Turns a YYYYMMDD string into DD, MM and YYYY joined by the current culture's date
        ''' separator, taking characters 7-8, then 5-6, then 1-4. With "/" as separator, "YYYYMMDD"
        ''' becomes "DD/MM/YYYY". Values that compare below FECHA_LIMITE_STRING return an empty
        ''' string. This is a string comparison, which orders fixed-width digit strings
        ''' chronologically.
        ''' </summary>
        Public Function GetFechaDDMMAAAA(ByVal FechaAAAAMMDD As String) As String
            Dim Separador As String
            If FechaAAAAMMDD < FECHA_LIMITE_STRING Then
                Return ""
            Else
                Separador = DateTimeFormatInfo.CurrentInfo.DateSeparator
                Return Mid(FechaAAAAMMDD, 7, 2) & Separador & Mid(FechaAAAAMMDD, 5, 2) & Separador & Mid(FechaAAAAMMDD, 1, 4)
            End If
        End Function


        ' Toma una imagen comprimida con GZip (rutaEntrada) y la descomprime en otra ubicación (rutaSalida)
        Public Function DescomprimeImagen(ByVal rutaEntrada As String, ByVal rutaSalida As String) As Boolean
            ' The output file is created, or truncated, before anything is read, so an existing
            ' file at rutaSalida is lost even when decompression then fails.
            Dim outFile As FileStream = New FileStream(rutaSalida, FileMode.Create, FileAccess.Write, FileShare.None)
            Dim inFile As FileStream = New FileStream(rutaEntrada, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' The True argument keeps inFile open after the GZip stream closes, which is why
            ' inFile is also closed on its own.
            Dim Decompress As System.IO.Compression.GZipStream = New System.IO.Compression.GZipStream(inFile, System.IO.Compression.CompressionMode.Decompress, True)
            Dim bytes(4096) As Byte
            Dim n As Integer
            Try
                Do
                    ' Reads up to 4096 decompressed bytes at a time and copies exactly n of them.
                    ' A return of zero marks the end of the stream and ends the loop.
                    n = Decompress.Read(bytes, 0, 4096)
                    If n <> 0 Then
                        outFile.Write(bytes, 0, n)
                    End If
                Loop While n > 0
                outFile.Flush()
                outFile.Close()
                inFile.Close()
            Catch ex As Exception
                ' A corrupt or non-GZip input ends up here and returns False. The Finally block
                ' still closes all three streams, and calling Close again on a stream that is
                ' already closed is harmless.
                Return False
            Finally
                Decompress.Close()
                outFile.Close()
                inFile.Close()
            End Try


            Return True
        End Function


        ' Toma una imagen (rutaEntrada) y la comprime en otra ubicación (rutaSalida) con GZip.
        Public Function ComprimeImagen(ByVal rutaEntrada As String, ByVal rutaSalida As String) As Boolean
            ' Reads the whole input into memory, then writes it through GZip to rutaSalida.
            ' Returns False only if the single Read returns fewer bytes than the file length.
            ' Other I/O errors are not caught and reach the caller.
            Dim inFile As FileStream
            Dim outFile As FileStream
            Dim Compress As System.IO.Compression.GZipStream
            Dim byteEntrada() As Byte
            Dim Leido As Integer

            inFile = New FileStream(rutaEntrada, FileMode.Open, FileAccess.Read, FileShare.Read)
            ' The array is sized to the file length. An empty file gives a zero-length array and a
            ' valid empty GZip output. A file longer than Integer.MaxValue bytes makes the CType
            ' conversion throw.
            ReDim byteEntrada(CType(inFile.Length - 1, Integer))

            Leido = inFile.Read(byteEntrada, 0, byteEntrada.Length)
            If Leido <> byteEntrada.Length Then
                inFile.Close()
                Return False
            End If
            inFile.Close()

            outFile = New FileStream(rutaSalida, FileMode.Create, FileAccess.Write, FileShare.Write)
            ' The GZip stream is opened with leaveOpen True, so closing it writes the GZip trailer
            ' but leaves outFile open; outFile is then closed separately.
            Compress = New System.IO.Compression.GZipStream(outFile, System.IO.Compression.CompressionMode.Compress, True)

            Try
                Compress.Write(byteEntrada, 0, byteEntrada.Length)
                Compress.Flush()
                Compress.Close()
                outFile.Flush()
                outFile.Close()
            Finally
                Try
                    Compress.Close()
                Finally
                    outFile.Close()
                End Try
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Opens the frames-and-lenses dialog modally, with a fresh ViewModelPedido bound to the
        ''' model's current order. model.bMonTyBiselAbierto is True only while the dialog is open.
        ''' The local model variable hides the module-level one, but both refer to the ModelLocator
        ''' instance here.
        ''' </summary>
        Public Sub PantallaMontaje(ByVal oPedido As clsPedido, ByVal puedeVerMontajeLentes As Visibility)
            Dim model As ModelLocator
            Dim oWindow As View.Pedido.SegundaGafa.SegundoEncargoMonturasLentes
            Dim vm As ViewModelPedido

            model = ModelLocator.GetInstance()
            model.bMonTyBiselAbierto = True
            oWindow = New View.Pedido.SegundaGafa.SegundoEncargoMonturasLentes
            vm = New ViewModelPedido("NADA")
            vm.pedido = model.pedido
            vm.puedeVerMontaje = puedeVerMontajeLentes

            ' The visibility argument is applied both to the view model and directly to the
            ' mounted-lenses radio button.
            oWindow.SEMonturasYLentes.rdbMonturaYLentesMontadas.Visibility = puedeVerMontajeLentes

            oWindow.DataContext = vm
            Try
                ' Each visible application window in turn overwrites Owner, so the last visible
                ' one in the collection ends up as the owner. Errors are swallowed so the dialog
                ' opens even with no owner set.
                For Each o In System.Windows.Application.Current.Windows
                    If o.isvisible Then
                        oWindow.Owner = o
                    End If
                Next
            Catch ex As Exception

            End Try
            oWindow.ShowDialog()

            model.bMonTyBiselAbierto = False
            oWindow = Nothing
        End Sub

        ''' <summary>
        ''' Returns the bytes that the given code page uses for one character. The array length
        ''' depends on the code page, and GetEncoding throws for a code page the runtime does not
        ''' support.
        ''' </summary>
        Public Function RetornaBytesDeChar(ByVal caracter As Char, ByVal codePage As Integer) As Byte()
            Dim codificacion As System.Text.Encoding
            Dim bytes() As Byte
            codificacion = System.Text.Encoding.GetEncoding(codePage)
            bytes = codificacion.GetBytes(caracter)
            Return bytes
        End Function

        ''' <summary>
        ''' Returns True if any character in the string encodes to more than one byte under code
        ''' page 932. Every character is checked, with no early exit. An empty string returns False.
        ''' </summary>
        Public Function bMiraSiHayCirilicos(ByVal sCadena As String) As Boolean
            Dim bHayCirilicos As Boolean = False
            Dim j As Integer
            Dim bytes() As Byte
            For j = 0 To sCadena.Length - 1
                bytes = RetornaBytesDeChar(CChar(sCadena.Substring(j, 1)), 932)
                If bytes.Length > 1 Then ' Aquí si que es un caracter cirílico de los gordos
                    bHayCirilicos = True
                End If
            Next j
            Return bHayCirilicos
        End Function

        ''' <summary>
        ''' Returns True for any order; the argument is not examined.
        ''' </summary>
        Public Function bAvisaSiFormabasicaCuadradaYPrecalibrado(ByVal oPedido As clsPedido) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Sets credentials on the system default web proxy. Returns True only when a proxy applies
        ''' to the probe URI and the credentials are set. It returns False when no proxy applies,
        ''' when the credential dialog is dismissed, or when an exception occurs.
        ''' </summary>
        Public Function InstalaProxy(Optional ByVal bPideUseriPwd As Boolean = False, Optional ByVal oOwner As Object = Nothing, Optional ByVal sUri As String = Nothing) As Boolean
            'USANDO PROXY TRANSPARENTE Y PASÁNDOLE LAS CREDENCIALES POR CÓDIGO (FUNCIÓN: NetworkCredential())
            Dim sUploaderPwd As String
            Dim sUploderUsuario As String
            Dim sPathFicheroALROZA As String
            Dim BDAlroza As String

            Try
                sUploaderPwd = ""
                sUploderUsuario = ""

                ' The name of the settings file is built from the client code, an environment
                ' suffix outside PRODUCCION, and NombreBD. For example, client C1 in environment
                ' PRUEBAS with NombreBD X gives C1_PRUEBAS_X; in PRODUCCION it gives C1_X.
                BDAlroza = model.Cliente.CLIENTE.Trim

                Dim sTipoEntorno As String = ConfigurationManager.AppSettings("EntornoAppConfig")
                If sTipoEntorno <> "PRODUCCION" Then
                    BDAlroza = BDAlroza + "_" + sTipoEntorno
                End If
                BDAlroza = BDAlroza + "_" + ConfigurationManager.AppSettings("NombreBD")

                sPathFicheroALROZA = FolderAlroza() + "\" + BDAlroza

                ' Stored proxy credentials are loaded only when that file exists in
                ' FolderAlroza(). Each value is fetched only when the model's copy is empty, so
                ' values already on the model, for example from an earlier prompt, are kept.
                If File.Exists(sPathFicheroALROZA) Then
                    If String.IsNullOrEmpty(model.sUsuarioProxy) Then
                        sUploderUsuario = ConfiguracionDAO.getUsuarioProxy()
                        model.sUsuarioProxy = sUploderUsuario
                    End If

                    If String.IsNullOrEmpty(model.sPasswordProxy) Then
                        sUploaderPwd = ConfiguracionDAO.getPwdProxy()
                        model.sPasswordProxy = sUploaderPwd
                    End If
                End If

                Dim oProxyUri As New Uri("https://www.portal.example")
                ' GetProxy returns the probe URI unchanged when no proxy applies. That is why the
                ' authority test below tells "proxy present" from "direct connection".
                oProxyUri = WebRequest.DefaultWebProxy.GetProxy(oProxyUri)

                Dim oProxy As New WebProxy(oProxyUri)

                If Not oProxyUri.Authority = "www.portal.example" Then ' Si no encuentra el proxy no hace caso de la URL, el que si lo encuentra, o eso entendi.
                    If bPideUseriPwd Then
                        model.sDireccionProxy = oProxyUri.AbsoluteUri.ToString
                        ' The dialog is shown only on request. Cancelling leaves the function with
                        ' its default False, and no credentials are set.
                        If PideCredencialesProxy() = False Then
                            Exit Function
                        End If
                    End If

                    Dim oCredential As New NetworkCredential(model.sUsuarioProxy, model.sPasswordProxy)

                    oProxy.Credentials = oCredential
                    oProxy.BypassProxyOnLocal = True

                    ' Only the credentials are copied onto the existing default proxy; oProxy
                    ' itself is not installed as the default.
                    WebRequest.DefaultWebProxy.Credentials = oProxy.Credentials
                    InstalaProxy = True

                    oProxyUri = Nothing
                    oProxy = Nothing
                End If

            Catch e As Exception
                LogAlroza.EscribirEventLog("Error instalando proxy: " + e.Message, "InstalaProxy")
                InstalaProxy = False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' The PopUpProxy part of InstalaProxy, kept apart so that InstalaProxy names no WPF type
        ''' and runs where WPF does not.
        ''' </summary>
        Private Function PideCredencialesProxy() As Boolean
            ' The view model is created only to serve as the popup's DataContext.
            Dim oPopUpProxy As New View.Comun.PopUpProxy
            Dim vm As New ViewModelPedido("kkk")
            oPopUpProxy.DataContext = vm
            Dim oResultado
            oPopUpProxy.Owner = FindAncestorOrSelf(oPopUpProxy.Parent)
            ' ShowDialog gives a nullable Boolean. It is returned late-bound as Boolean, so a
            ' dialog closed without a result counts as False.
            oResultado = oPopUpProxy.ShowDialog
            oPopUpProxy = Nothing
            vm = Nothing
            Return oResultado
        End Function

#Region "Sin Uso"

        ''' <summary>
        ''' Earlier form of InstalaProxy. It always reads both credentials from ConfiguracionDAO,
        ''' copying each to the model only when it is non-empty. When a proxy applies, it replaces
        ''' the system default proxy with a new WebProxy that has its own bypass list, instead of
        ''' only setting credentials.
        ''' </summary>
        Public Function InstalaProxy_old(ByVal bPideUseriPwd As Boolean, Optional ByVal oOwner As Window = Nothing, Optional ByVal sUri As String = Nothing) As Boolean
            'USANDO PROXY TRANSPARENTE Y PASÁNDOLE LAS CREDENCIALES POR CÓDIGO (FUNCIÓN: NetworkCredential())
            Dim aBypassList As Array
            Dim sUploaderPwd As String
            Dim sUploderUsuario As String

            Try
                sUploderUsuario = ConfiguracionDAO.getUsuarioProxy()
                sUploaderPwd = ConfiguracionDAO.getPwdProxy()

                If Not String.IsNullOrEmpty(sUploderUsuario) Then
                    model.sUsuarioProxy = ConfiguracionDAO.getUsuarioProxy()
                End If

                If Not String.IsNullOrEmpty(sUploaderPwd) Then
                    model.sPasswordProxy = ConfiguracionDAO.getPwdProxy()
                End If

                Dim oProxyUri As New Uri("http://www.portal.example")
                oProxyUri = WebRequest.DefaultWebProxy.GetProxy(oProxyUri)

                Dim oProxy As New WebProxy(oProxyUri)

                If Not oProxyUri.Authority = "www.portal.example" Then ' Si no encuentra el proxy no hace caso de la URL, el que si lo encuentra, o eso entendi.
                    If bPideUseriPwd Then
                        model.sDireccionProxy = oProxyUri.AbsoluteUri.ToString
                        Dim oPopUpProxy As New View.Comun.PopUpProxy
                        Dim vm As New ViewModelPedido("kkk")
                        oPopUpProxy.DataContext = vm
                        Dim oResultado
                        oResultado = oPopUpProxy.ShowDialog
                        oPopUpProxy = Nothing
                        vm = Nothing
                        If oResultado = False Then
                            Exit Function
                        End If
                    End If

                    Dim oCredential As New NetworkCredential(model.sUsuarioProxy, model.sPasswordProxy)

                    oProxy.Credentials = oCredential
                    oProxy.BypassProxyOnLocal = True

                    ' The bypass list is built only when its first entry is missing. Array.Resize
                    ' on the unassigned array creates a new four-element array.
                    If oProxy.BypassList.Contains("http://web3.intranet.example") Then
                    Else
                        Array.Resize(Of String)(aBypassList, 4)
                        aBypassList(0) = "http://web3.intranet.example"
                        aBypassList(1) = "http://webt1.example"
                        aBypassList(2) = "http://web4.example"
                        aBypassList(3) = "http://192.168.64.153"
                        oProxy.BypassList = aBypassList
                        aBypassList = Nothing
                    End If

                    ' Unlike InstalaProxy, this replaces the process-wide default proxy, so every
                    ' later WebRequest uses this WebProxy together with its credentials and bypass
                    ' list.
                    WebRequest.DefaultWebProxy = oProxy
                    InstalaProxy_old = True

                    oProxyUri = Nothing
                    oProxy = Nothing
                End If

            Catch e As Exception
                LogAlroza.EscribirEventLog("Error instalando proxy: " + e.Message, "InstalaProxy")
                InstalaProxy_old = False
            Finally
            End Try
        End Function
#End Region

    End Module
End Namespace
