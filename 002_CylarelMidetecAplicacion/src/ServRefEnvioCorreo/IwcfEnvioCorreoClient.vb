' Proxy for the IwcfEnvioCorreo contract. Its single operation sends three strings and returns the
' service's Integer. Nothing is passed ByRef, so the reply adds no information beyond that number.
Option Strict On
Option Explicit On


Namespace ServRefEnvioCorreo
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfEnvioCorreoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefEnvioCorreo.IwcfEnvioCorreo)
        Implements Cylarel.Midetec.Aplicacion.ServRefEnvioCorreo.IwcfEnvioCorreo
        
        ''' <summary>
        ''' Needs exactly one endpoint for this contract in configuration; otherwise ClientBase
        ''' throws.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding and replaces only its address.
        ''' </summary>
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
        ''' All three strings are ByVal and go out as given; any failure reaches the caller as an
        ''' exception, not as an out value.
        ''' </summary>
        Public Function Execute(ByVal ConCopia As String, ByVal Subject As String, ByVal Body As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefEnvioCorreo.IwcfEnvioCorreo.Execute
            Return MyBase.Channel.Execute(ConCopia, Subject, Body)
        End Function
    End Class
End Namespace
