' Proxy for the IwcfRecuperarDatosOptica contract. Execute sends a clsClienteDatos with an
' organisation string and a channel string, and gets the object and a message string back. The
' Integer result passes through unchanged.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarDatosOptica
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfRecuperarDatosOpticaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefRecuperarDatosOptica.IwcfRecuperarDatosOptica)
        Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarDatosOptica.IwcfRecuperarDatosOptica
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Replaces the address of the named endpoint with this string and keeps its binding.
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
        ''' sOrganizacion and sCanal are ByVal and only travel out; oClaseBAPI and MensajeErrorSAP
        ''' are overwritten from the reply.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sOrganizacion As String, ByVal sCanal As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarDatosOptica.IwcfRecuperarDatosOptica.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sOrganizacion, sCanal)
        End Function
    End Class
End Namespace
