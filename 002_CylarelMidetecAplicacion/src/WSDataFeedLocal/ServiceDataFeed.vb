' A SOAP client for the ServiceDataFeedSoap binding that inherits request sending from
' SoapHttpClientProtocol and adds, per service operation, a private completion-callback field and
' a public Completed event with its own handler type. Construction reads the endpoint address from
' the application's default settings. It then picks the credential mode by whether that address is
' a local file-system web service. The shadowing Url and UseDefaultCredentials properties share
' one private flag, which records whether the credential mode was fixed or only chosen
' automatically by the constructor. Only in the automatic case does moving Url from a local
' address to a non-local one switch default credentials back off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDataFeedLocal
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceDataFeedSoap", [Namespace]:="http://cylarel.es/DataFeed/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ServiceDataFeed
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field in this run holds a SendOrPostCallback, a delegate taking one Object state
        ''' argument, and is named after the service operation it belongs to, using the same prefix
        ''' as that operation's Completed event.
        ''' </summary>
        Private AlrozaConsultaConfiguracionPantallasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaConexionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestConexionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPublickeyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AutenticaClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CambiaPwdClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private asignaAlPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private devuelveElPedidoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetListaPedidosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaCalculoBasesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pruebaAlrozaConsultaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private pruebaFormasMNOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaCalculoCurvasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaAreaVentaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaOfertaAlrozaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaGuardaOMAPersonalizadaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaListaProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaOMAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaOMAFechaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaPeticionFechaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaMacrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaAnillasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaMarcasLaserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaListaProductoFamiliasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaListaFamiliasSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaListaSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaRestriccionesEspesoresBordeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaRestriccionesEspesoresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaConsultaDenominacionRawMaterialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaListaProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaBorraConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaInsertaConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaMacrosTallaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaMarcasLaserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaEspesoresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaEspesoresBordeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaProductoFamiliaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaFabricanteSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getIndiceNormalizadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaFamiliaSTOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlrozaActualizaAnillasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaDissenyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaProductoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaProductoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaListaClientesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaListaErroresOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaBonusClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaOMAClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaPeticionesClienteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaCorreccionsAdicioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaCorreccionsAdicioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaCorreccionsEsferaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaCorreccionsEsferaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaOfertaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaOfertaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaRestriccionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaRestriccionesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaRestriccionesAlturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaJerarquiaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private traspasaCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaRestriccionesAlturaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaProductoParametrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaProductoParametrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProdParametros_UploadSAPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaProductoCategoriaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaProductoCategoriaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProdCategoria_UploadSAPOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultaPermisosAplicacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActualizaPermisosAplicacionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False means the current credential mode came from the constructor's local-address rule
        ''' and may still be undone by the Url setter. True means a caller, or the constructor's
        ''' non-local branch, fixed it, after which the Url setter leaves credentials alone. As a
        ''' Boolean field it starts False, which matters because the constructor assigns Url before
        ''' giving this flag a value.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' Base construction runs first, so the inherited properties are initialised before the
            ' shadowing members below read or write them.
            MyBase.New
            ' This assignment goes through the shadowing Url setter, not straight to the base. At
            ' that moment the flag is still False, so the setter's reset rule is checked against
            ' whatever base Url the base constructor left.
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_WSDataFeedLocal_ServiceDataFeed
            ' Example: a settings address that is a local file-system web service takes the first
            ' branch and turns default credentials on. Any other address takes the Else branch and
            ' leaves credentials at the base default.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed UseDefaultCredentials setter on the previous line has just set the
                ' flag to True, so this line must come after it to put the flag back to False;
                ' otherwise the automatic choice could never be undone by a later Url change.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting address marks the credential mode as settled, so later Url
                ' changes never alter UseDefaultCredentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than overrides the base Url, so code holding this object through a
        ''' base-class reference reaches MyBase.Url directly and skips the credential rule in the
        ''' setter.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold to turn credentials off: the old address, still
                ' in MyBase.Url, is local; the mode was set only by the constructor; and the new
                ' value is not local. Example: old local, flag False, new remote gives credentials
                ' off; a new local address leaves them unchanged; with the flag True nothing
                ' changes whatever the addresses.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through the
                    ' shadowing setter would mark the mode as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored only after the check, because the check must compare the
                ' previous MyBase.Url with value; storing first would test the new address twice.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Shadows rule as Url: only writes made through this class's own type record the
        ''' flag, while writes through a base-class reference change credentials without marking
        ''' them explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any write, even of the value already in effect, marks the mode as explicit. From
                ' then on the Url setter stops resetting it, since neither setter in this class
                ' puts the flag back to False.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AlrozaConsultaConfiguracionPantallasCompleted As AlrozaConsultaConfiguracionPantallasCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultaConexionCompleted As ConsultaConexionCompletedEventHandler
        
        '''<remarks/>
        Public Event TestConexionCompleted As TestConexionCompletedEventHandler
        
        '''<remarks/>
        Public Event getPublickeyCompleted As getPublickeyCompletedEventHandler
        
        '''<remarks/>
        Public Event AutenticaClienteCompleted As AutenticaClienteCompletedEventHandler
        
        '''<remarks/>
        Public Event CambiaPwdClienteCompleted As CambiaPwdClienteCompletedEventHandler
        
        '''<remarks/>
        Public Event asignaAlPedidoCompleted As asignaAlPedidoCompletedEventHandler
        
        '''<remarks/>
        Public Event devuelveElPedidoCompleted As devuelveElPedidoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetListaPedidosCompleted As GetListaPedidosCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaCalculoBasesCompleted As AlrozaCalculoBasesCompletedEventHandler
        
        '''<remarks/>
        Public Event pruebaAlrozaConsultaCreditoCompleted As pruebaAlrozaConsultaCreditoCompletedEventHandler
        
        '''<remarks/>
        Public Event pruebaFormasMNCompleted As pruebaFormasMNCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaCalculoCurvasCompleted As AlrozaCalculoCurvasCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaAreaVentaCompleted As AlrozaConsultaAreaVentaCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaOfertaAlrozaCompleted As AlrozaConsultaOfertaAlrozaCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaConfigCompleted As AlrozaConsultaConfigCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaGuardaOMAPersonalizadaCompleted As AlrozaGuardaOMAPersonalizadaCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaListaProductosCompleted As AlrozaConsultaListaProductosCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaCreditoCompleted As AlrozaConsultaCreditoCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaOMACompleted As AlrozaConsultaOMACompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaOMAFechaCompleted As AlrozaConsultaOMAFechaCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaPeticionFechaCompleted As AlrozaConsultaPeticionFechaCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaMacrosCompleted As AlrozaConsultaMacrosCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaAnillasCompleted As AlrozaConsultaAnillasCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaMarcasLaserCompleted As AlrozaConsultaMarcasLaserCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaListaProductoFamiliasCompleted As AlrozaConsultaListaProductoFamiliasCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaListaFamiliasSTCompleted As AlrozaConsultaListaFamiliasSTCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaListaSTCompleted As AlrozaConsultaListaSTCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaRestriccionesEspesoresBordeCompleted As AlrozaConsultaRestriccionesEspesoresBordeCompletedEventHandler
        
        '''<remarks/>
        Public Event AlrozaConsultaRestriccionesEspesoresCompleted As AlrozaConsultaRestriccionesEspesoresCompletedEventHandler
        
    End Class
    
End Namespace
