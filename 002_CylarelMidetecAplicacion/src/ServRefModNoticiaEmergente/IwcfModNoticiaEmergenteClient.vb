' Proxy for the IwcfModNoticiaEmergente contract. Its single operation sends two strings and
' receives a message string back through ByRef. The Integer result comes straight from the
' service.
Option Strict On
Option Explicit On


Namespace ServRefModNoticiaEmergente
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfModNoticiaEmergenteClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefModNoticiaEmergente.IwcfModNoticiaEmergente)
        Implements Cylarel.Midetec.Aplicacion.ServRefModNoticiaEmergente.IwcfModNoticiaEmergente
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Uses the endpoint element with this name for binding and address.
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
        ''' sNoticia and sCliente go out only; MensajeErrorSAP is overwritten by the reply's value
        ''' when the call completes, and is left untouched if it throws.
        ''' </summary>
        Public Function Execute(ByVal sNoticia As String, ByVal sCliente As String, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefModNoticiaEmergente.IwcfModNoticiaEmergente.Execute
            Return MyBase.Channel.Execute(sNoticia, sCliente, MensajeErrorSAP)
        End Function
    End Class
End Namespace
