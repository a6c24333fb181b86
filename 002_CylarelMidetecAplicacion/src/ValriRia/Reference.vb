' A SOAP client proxy for the service binding "Service1Soap" in the XML namespace given on the
' class attribute. It takes its endpoint URL from the application settings when it is built. It
' also keeps the inherited UseDefaultCredentials in step with that URL. One private flag is shared
' by the constructor and the two shadowed properties, Url and UseDefaultCredentials. The flag
' records whether credentials were chosen by a caller or only defaulted by the constructor. The
' class also holds SendOrPostCallback fields and public Completed events named after service
' operations, and the XmlInclude attributes let Bindable and ValuePair arrays be serialized as
' part of its messages.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://VALRIRIA.es/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bindable)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValuePair()))>  _
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callbacks, one field per operation name. The field's name is the operation
        ''' name followed by OperationCompleted. Like the fields below it, this field starts as
        ''' Nothing, and nothing in the code shown assigns it.
        ''' </summary>
        Private DatosBuscadorWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaGraduacionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDatosOfertaListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getFocoMaterialesListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTodaOfertaListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getColoracionListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getIndicesListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTratamientosListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getLentesSoloFavoritosListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDatosOfertaStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getDatosOfertaDataArrayOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTipoLenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private autenticarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoutIMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private autenticar_IPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MantenerSesionActivaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MantenerSesionActiva_IPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaFacturasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaClientesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarPendienteFacturarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MantenerSesionActiva_IP_IMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviarMail2SRIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ValidarFormularioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GuardarRecetaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizarPedido4OperationCompleted As System.Threading.SendOrPostCallback
        
        Private AltaClienteDistribuidorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BorrarClientesDistribuidorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambioPasswordDistribuidorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private autenticar_GALLEREN_IPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperarFacturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperarAlbaranOperationCompleted As System.Threading.SendOrPostCallback
        
        Private NuevaVersionNoCOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambioPasswordIMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambioEmailIMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaBonosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaBonosCliDesdeIMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaBonosCliOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RenovarBonoClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RenovarBonoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private condicionesComercialesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Recibir_mailings_renovacion_bonoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarEstadisticasObjetivosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GuardarEstadisticasObjetivosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarEstadisticasConsumosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarEstadisticasServicioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CrearCasoLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CrearNuevoCasoLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperaCasoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperaLogoOpticoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperaAvatarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ModificaCasoLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ListaCasosLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubirFicheroLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubeDiagnosticoDesdeOftalmOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RechazarDiagnosticoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SubeValoracionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperaValoracionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaMensajeLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogoBuscadorWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaMensajesOptOftOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtieneCasoLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtienePlantillaLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtieneDiagnosticoLorsaRexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private autenticar_OFTALMOLOGOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UploadDatosJalmeNiaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DescargaLecturasDatosJalmeNiaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RenovarPasswordAlrozaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscarListaDetallePuntosBonosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is the last callback field, and a few operations have a field here but no matching
        ''' Completed event. The events run from DatosBuscadorWeb to NuevaVersionNoCO, while the
        ''' fields continue to BuscarImagenesCaso. Keep the two lists in line with each other when
        ''' adding an operation.
        ''' </summary>
        Private BuscarImagenesCasoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Shared state between the constructor and both shadowed properties. It is False while
        ''' UseDefaultCredentials holds only the value the constructor picked for a URL that
        ''' IsLocalFileSystemWebService accepts. It becomes True once any caller assigns
        ''' UseDefaultCredentials, or when the starting URL is not treated as local. While the flag
        ''' is True, a later Url change leaves the credential setting as it is.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor has to run before anything else touches Url or
            ' UseDefaultCredentials, because both are inherited state.
            MyBase.New
            ' The endpoint comes from the Alroza_ValriRia_Service1 entry of the generated
            ' application settings, so changing that setting moves the proxy without a rebuild.
            ' Assigning through Me.Url runs the shadowed setter below while the flag is still
            ' False. That setter's first test looks at the base URL as it was before this
            ' assignment.
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_ValriRia_Service1
            ' The decision is made once, for the URL just read from settings. Whatever Url is
            ' assigned later does not rerun this branch; only the Url setter's own test applies to
            ' it.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed UseDefaultCredentials setter, which also sets the
                ' flag to True as a side effect.
                Me.UseDefaultCredentials = true
                ' The flag must be reset here, after the assignment above, because that setter has
                ' just set it to True. If the two lines were swapped, the flag would stay True and
                ' the Url setter would never undo this default.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A starting URL that IsLocalFileSystemWebService rejects counts as an explicit
                ' choice. Later Url changes then never touch UseDefaultCredentials, which keeps
                ' the base class value.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This property hides the inherited Url with Shadows rather than overriding it. Code
        ''' holding the proxy as a SoapHttpClientProtocol reference therefore sets the base Url
        ''' directly and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold for the reset. The current base URL passes
                ' IsLocalFileSystemWebService, the credentials were only defaulted by the
                ' constructor, and the new value does not pass that test. Example: suppose the
                ' settings URL passed the test, so the constructor left UseDefaultCredentials True
                ' and the flag False. Assigning a URL that fails the test then turns credentials
                ' off. If a caller had set UseDefaultCredentials in between, the flag would be
                ' True and the value would be kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The write goes to MyBase so the flag keeps its False value. Going through
                    ' the shadowed property would set the flag to True as if a caller had chosen
                    ' it.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is stored only after the test above, because that test must see the old
                ' base URL and not the new value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is another Shadows member, whose only job is to notice that a caller has taken
        ''' control of the credential setting. Writes made through a base-class reference are not
        ''' recorded in the flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value itself goes straight to the inherited property. This property adds no
                ' behaviour to the read path.
                MyBase.UseDefaultCredentials = value
                ' After any assignment through this property, the flag stays True for the rest of
                ' the proxy's life, because no code shown here sets it back to False except the
                ' constructor. From then on, the Url setter will not change the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event DatosBuscadorWebCompleted As DatosBuscadorWebCompletedEventHandler
        
        '''<remarks/>
        Public Event BuscaGraduacionesCompleted As BuscaGraduacionesCompletedEventHandler
        
        '''<remarks/>
        Public Event getDatosOfertaListCompleted As getDatosOfertaListCompletedEventHandler
        
        '''<remarks/>
        Public Event getFocoMaterialesListCompleted As getFocoMaterialesListCompletedEventHandler
        
        '''<remarks/>
        Public Event getTodaOfertaListCompleted As getTodaOfertaListCompletedEventHandler
        
        '''<remarks/>
        Public Event getColoracionListCompleted As getColoracionListCompletedEventHandler
        
        '''<remarks/>
        Public Event getIndicesListCompleted As getIndicesListCompletedEventHandler
        
        '''<remarks/>
        Public Event getTratamientosListCompleted As getTratamientosListCompletedEventHandler
        
        '''<remarks/>
        Public Event getLentesSoloFavoritosListCompleted As getLentesSoloFavoritosListCompletedEventHandler
        
        '''<remarks/>
        Public Event getDatosOfertaStringCompleted As getDatosOfertaStringCompletedEventHandler
        
        '''<remarks/>
        Public Event getDatosOfertaDataArrayCompleted As getDatosOfertaDataArrayCompletedEventHandler
        
        '''<remarks/>
        Public Event getTipoLenteCompleted As getTipoLenteCompletedEventHandler
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event autenticarCompleted As autenticarCompletedEventHandler
        
        '''<remarks/>
        Public Event LogoutIMCompleted As LogoutIMCompletedEventHandler
        
        '''<remarks/>
        Public Event autenticar_IPCompleted As autenticar_IPCompletedEventHandler
        
        '''<remarks/>
        Public Event MantenerSesionActivaCompleted As MantenerSesionActivaCompletedEventHandler
        
        '''<remarks/>
        Public Event MantenerSesionActiva_IPCompleted As MantenerSesionActiva_IPCompletedEventHandler
        
        '''<remarks/>
        Public Event BuscarListaFacturasCompleted As BuscarListaFacturasCompletedEventHandler
        
        '''<remarks/>
        Public Event BuscarListaClientesCompleted As BuscarListaClientesCompletedEventHandler
        
        '''<remarks/>
        Public Event BuscarPendienteFacturarCompleted As BuscarPendienteFacturarCompletedEventHandler
        
        '''<remarks/>
        Public Event MantenerSesionActiva_IP_IMCompleted As MantenerSesionActiva_IP_IMCompletedEventHandler
        
        '''<remarks/>
        Public Event EnviarMail2SRICompleted As EnviarMail2SRICompletedEventHandler
        
        '''<remarks/>
        Public Event ValidarFormularioCompleted As ValidarFormularioCompletedEventHandler
        
        '''<remarks/>
        Public Event GuardarRecetaCompleted As GuardarRecetaCompletedEventHandler
        
        '''<remarks/>
        Public Event ActualizarPedido4Completed As ActualizarPedido4CompletedEventHandler
        
        '''<remarks/>
        Public Event AltaClienteDistribuidorCompleted As AltaClienteDistribuidorCompletedEventHandler
        
        '''<remarks/>
        Public Event BorrarClientesDistribuidorCompleted As BorrarClientesDistribuidorCompletedEventHandler
        
        '''<remarks/>
        Public Event CambioPasswordDistribuidorCompleted As CambioPasswordDistribuidorCompletedEventHandler
        
        '''<remarks/>
        Public Event autenticar_GALLEREN_IPCompleted As autenticar_GALLEREN_IPCompletedEventHandler
        
        '''<remarks/>
        Public Event RecuperarFacturaCompleted As RecuperarFacturaCompletedEventHandler
        
        '''<remarks/>
        Public Event RecuperarAlbaranCompleted As RecuperarAlbaranCompletedEventHandler
        
        '''<remarks/>
        Public Event NuevaVersionNoCOCompleted As NuevaVersionNoCOCompletedEventHandler
        
    End Class
    
End Namespace
