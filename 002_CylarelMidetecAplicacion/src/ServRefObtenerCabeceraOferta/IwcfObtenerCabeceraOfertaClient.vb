' Proxy for the IwcfObtenerCabeceraOferta contract. Execute sends a clsOfertaCabecera and a
' message string, and both are replaced by the reply's values. The channel is created and opened
' by ClientBase on the first call.
Option Strict On
Option Explicit On


Namespace ServRefObtenerCabeceraOferta
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfObtenerCabeceraOfertaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOferta)
        Implements Cylarel.Midetec.Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOferta
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named endpoint's binding and points it at the given address string.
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
        ''' oClaseBAPI goes out as passed and comes back as a new instance, so fields the service
        ''' fills are read from the variable after the call.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOfertaCabecera, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefObtenerCabeceraOferta.IwcfObtenerCabeceraOferta.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
