' Offers a WCF client for the IwcfTestWSAlroza contract. Its only operation, Execute, sends no
' data and returns an Integer plus whatever text the service puts in MensajeErrorWS. The endpoint
' is fixed at construction by one of five constructors, each of which defers to ClientBase.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports System.ServiceModel


Namespace ServRefTestWSAlroza
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfTestWSAlrozaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefTestWSAlroza.IwcfTestWSAlroza)
        Implements Cylarel.Midetec.Aplicacion.ServRefTestWSAlroza.IwcfTestWSAlroza
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The address string overrides the address in the named configuration element, while that
        ''' element's binding still applies.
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
        ''' If the service cannot be reached, this call raises an exception instead of setting
        ''' MensajeErrorWS.
        ''' </summary>
        Public Function Execute(ByRef MensajeErrorWS As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefTestWSAlroza.IwcfTestWSAlroza.Execute
            Return MyBase.Channel.Execute(MensajeErrorWS)
        End Function
    End Class
End Namespace
