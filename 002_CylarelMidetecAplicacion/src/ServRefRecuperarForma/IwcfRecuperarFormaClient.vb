' Proxy for the IwcfRecuperarForma contract. Its one operation exchanges a clsForma and a message
' string with the service. Both come back through ByRef and the Integer result is returned as is.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarForma
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfRecuperarFormaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefRecuperarForma.IwcfRecuperarForma)
        Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarForma.IwcfRecuperarForma
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Reads the endpoint with this name from configuration.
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
        ''' oClaseBAPI is replaced by the reply's object, so a clsForma passed in is a request value
        ''' and the returned one holds the result.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsForma, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarForma.IwcfRecuperarForma.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
