' Wraps the IwcfRecuperarFormasBasicas service contract in a WCF ClientBase proxy. A constructor
' picks the endpoint, either from configuration or from an explicit binding and address. Execute
' then hands one clsOferta to the service channel by reference, so the object the service fills in
' and the MensajeErrorSAP text come back to the caller alongside the Integer result.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarFormasBasicas
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfRecuperarFormasBasicasClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefRecuperarFormasBasicas.IwcfRecuperarFormasBasicas)
        Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarFormasBasicas.IwcfRecuperarFormasBasicas
        
        ''' <summary>
        ''' Reads the one endpoint configured for this contract. If configuration has none, or more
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
        ''' ClientBase creates the channel on first use. Transport failures and service faults
        ''' arrive as exceptions, not through the return value.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarFormasBasicas.IwcfRecuperarFormasBasicas.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
