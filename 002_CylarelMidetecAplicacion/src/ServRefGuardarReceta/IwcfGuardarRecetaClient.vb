' Proxy for the IwcfGuardarReceta contract. It has one operation that exchanges a clsReceta and a
' message string with the service. It returns the service's Integer unchanged.
Option Strict On
Option Explicit On


Namespace ServRefGuardarReceta
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfGuardarRecetaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGuardarReceta.IwcfGuardarReceta)
        Implements Cylarel.Midetec.Aplicacion.ServRefGuardarReceta.IwcfGuardarReceta
        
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
        
        ''' <summary>
        ''' Builds the client entirely in code from a binding and address, with no configuration
        ''' lookup.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Both ByRef arguments are rewritten from the reply; on an exception they are left as the
        ''' caller set them.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsReceta, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarReceta.IwcfGuardarReceta.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
