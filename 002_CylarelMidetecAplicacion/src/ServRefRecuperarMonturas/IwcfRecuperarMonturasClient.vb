' Exposes the IwcfRecuperarMonturas service through a WCF ClientBase proxy. Its single Execute
' call passes a clsMonturasLista by reference, so the service can fill or replace the list object
' and set MensajeErrorSAP for the caller. The endpoint is chosen only in the constructors, before
' the first call.
Option Strict On
Option Explicit On


Namespace ServRefRecuperarMonturas
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfRecuperarMonturasClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefRecuperarMonturas.IwcfRecuperarMonturas)
        Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarMonturas.IwcfRecuperarMonturas
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The string becomes the endpoint address and overrides the address in the named
        ''' configuration element, while that element's binding is kept.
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
        ''' Both arguments are ByRef, so after the call the caller's variables hold what the service
        ''' sent back, which need not be the same object that was passed in.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista, ByRef MensajeErrorSAP As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefRecuperarMonturas.IwcfRecuperarMonturas.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP)
        End Function
    End Class
End Namespace
