' Wraps the IwcfSolicitarRecogida2 contract in a WCF ClientBase proxy with four operations, each
' starting with the same sCliente, sOrganizacion, sCanal and sSector values. Execute and
' ExecuteSolicitanteDestinatario also send sTipo, sIdioma and sOrigen and return sPedidoRecogida,
' and the second one also returns sDestinatario. ExecuteBuscarRecogida and
' ExecuteBuscarNumeroRecogidas take only the four leading values. Every operation returns
' MensajeErrorSAP and sReturnNumber through ByRef variables and passes the channel's Integer
' straight back. The client imposes no call order, and all calls on one instance share its
' channel.
Option Strict On
Option Explicit On


Namespace ServRefSolicitarRecogida2
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfSolicitarRecogida2Client
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2)
        Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2
        
        ''' <summary>
        ''' Resolves the single configured endpoint for this contract. If there is none, or more
        ''' than one, construction throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Takes the same arguments as IwcfSolicitarRecogidaClient.Execute plus a trailing ByRef
        ''' sPedidoRecogida. Every parameter is a String, so a misplaced argument still compiles;
        ''' keep the order matching the contract.
        ''' </summary>
        Public Function Execute(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String, ByRef sPedidoRecogida As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2.Execute
            Return MyBase.Channel.Execute(sCliente, sOrganizacion, sCanal, sSector, sTipo, MensajeErrorSAP, sReturnNumber, sIdioma, sOrigen, sPedidoRecogida)
        End Function
        
        ''' <summary>
        ''' sPedidoRecogida is ByRef and travels both ways, so afterwards the caller's variable
        ''' holds whatever the service returned.
        ''' </summary>
        Public Function ExecuteBuscarRecogida(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByRef sPedidoRecogida As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2.ExecuteBuscarRecogida
            Return MyBase.Channel.ExecuteBuscarRecogida(sCliente, sOrganizacion, sCanal, sSector, MensajeErrorSAP, sReturnNumber, sPedidoRecogida)
        End Function
        
        ''' <summary>
        ''' Both counts come back as Strings, so callers have to parse them before doing any
        ''' arithmetic.
        ''' </summary>
        Public Function ExecuteBuscarNumeroRecogidas(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByRef sNumRecogidasRealizadas As String, ByRef sNumRecogidasDisponibles As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2.ExecuteBuscarNumeroRecogidas
            Return MyBase.Channel.ExecuteBuscarNumeroRecogidas(sCliente, sOrganizacion, sCanal, sSector, MensajeErrorSAP, sReturnNumber, sNumRecogidasRealizadas, sNumRecogidasDisponibles)
        End Function
        
        ''' <summary>
        ''' Adds a final ByRef sDestinatario to Execute's argument list, returned together with
        ''' sPedidoRecogida.
        ''' </summary>
        Public Function ExecuteSolicitanteDestinatario(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String, ByRef sPedidoRecogida As String, ByRef sDestinatario As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida2.IwcfSolicitarRecogida2.ExecuteSolicitanteDestinatario
            Return MyBase.Channel.ExecuteSolicitanteDestinatario(sCliente, sOrganizacion, sCanal, sSector, sTipo, MensajeErrorSAP, sReturnNumber, sIdioma, sOrigen, sPedidoRecogida, sDestinatario)
        End Function
    End Class
End Namespace
