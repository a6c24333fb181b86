' Proxy for the IwcfEnviarPedidoReceta contract. It has one operation that sends a clsRecetasLista
' and an error string, and writes both back from the reply. Construction only selects an endpoint;
' the first Execute opens the channel through ClientBase.
Option Strict On
Option Explicit On


Namespace ServRefEnviarPedidoReceta
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfEnviarPedidoRecetaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefEnviarPedidoReceta.IwcfEnviarPedidoReceta)
        Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedidoReceta.IwcfEnviarPedidoReceta
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Looks up the client endpoint element with this name in configuration, which supplies
        ''' both binding and address.
        ''' </summary>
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
        ''' Both arguments are ByRef, so the caller's list object is replaced by the one in the
        ''' reply, not updated in place.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefEnviarPedidoReceta.IwcfEnviarPedidoReceta.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
