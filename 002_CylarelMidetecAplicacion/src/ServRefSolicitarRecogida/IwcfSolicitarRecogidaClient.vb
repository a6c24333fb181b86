' Provides a WCF client for the IwcfSolicitarRecogida contract. Unlike the object-based clients,
' Execute takes plain strings. Seven values go to the service, two (MensajeErrorSAP and
' sReturnNumber) come back through ByRef variables, and the channel's Integer result is returned
' as is.
Option Strict On
Option Explicit On


Namespace ServRefSolicitarRecogida
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfSolicitarRecogidaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida.IwcfSolicitarRecogida)
        Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida.IwcfSolicitarRecogida
        
        ''' <summary>
        ''' Needs exactly one endpoint for this contract in configuration, otherwise construction
        ''' throws.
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
        ''' Arguments are positional and the ByRef outputs sit between the inputs, with sIdioma and
        ''' sOrigen after them. Every parameter is a String, so a swapped argument still compiles
        ''' but sends the value to the wrong service parameter.
        ''' </summary>
        Public Function Execute(ByVal sCliente As String, ByVal sOrganizacion As String, ByVal sCanal As String, ByVal sSector As String, ByVal sTipo As String, ByRef MensajeErrorSAP As String, ByRef sReturnNumber As String, ByVal sIdioma As String, ByVal sOrigen As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefSolicitarRecogida.IwcfSolicitarRecogida.Execute
            Return MyBase.Channel.Execute(sCliente, sOrganizacion, sCanal, sSector, sTipo, MensajeErrorSAP, sReturnNumber, sIdioma, sOrigen)
        End Function
    End Class
End Namespace
