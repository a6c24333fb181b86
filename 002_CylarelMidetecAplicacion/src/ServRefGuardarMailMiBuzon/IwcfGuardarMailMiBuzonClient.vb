' Proxy for the IwcfGuardarMailMiBuzon contract. Execute carries a clsClienteDatos and a message
' string both ways and sends sIdioma one way. The Integer result passes through unchanged.
Option Strict On
Option Explicit On


Namespace ServRefGuardarMailMiBuzon
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0")>  _
    Public Class IwcfGuardarMailMiBuzonClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGuardarMailMiBuzon.IwcfGuardarMailMiBuzon)
        Implements Cylarel.Midetec.Aplicacion.ServRefGuardarMailMiBuzon.IwcfGuardarMailMiBuzon
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The string remoteAddress overrides only the address of the named endpoint; binding
        ''' settings stay as configured.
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
        ''' oClaseBAPI is replaced by the object in the reply, so read it again after the call
        ''' instead of using an earlier reference.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarMailMiBuzon.IwcfGuardarMailMiBuzon.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
    End Class
End Namespace
