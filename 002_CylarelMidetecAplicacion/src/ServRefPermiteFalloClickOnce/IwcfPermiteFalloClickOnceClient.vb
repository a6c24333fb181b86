' Proxy for the IwcfPermiteFalloClickOnce contract. It has one operation that takes a client
' string and returns a Boolean from the service. No value comes back through arguments.
Option Strict On
Option Explicit On


Namespace ServRefPermiteFalloClickOnce
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfPermiteFalloClickOnceClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefPermiteFalloClickOnce.IwcfPermiteFalloClickOnce)
        Implements Cylarel.Midetec.Aplicacion.ServRefPermiteFalloClickOnce.IwcfPermiteFalloClickOnce
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the named endpoint from configuration.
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
        ''' The Boolean is the reply value as sent by the service. A transport failure throws rather
        ''' than returning False, so callers that want a default must catch the exception
        ''' themselves.
        ''' </summary>
        Public Function Execute(ByVal sCliente As String) As Boolean Implements Cylarel.Midetec.Aplicacion.ServRefPermiteFalloClickOnce.IwcfPermiteFalloClickOnce.Execute
            Return MyBase.Channel.Execute(sCliente)
        End Function
    End Class
End Namespace
