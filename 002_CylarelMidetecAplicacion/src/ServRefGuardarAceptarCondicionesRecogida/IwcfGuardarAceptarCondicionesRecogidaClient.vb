' Proxy for the IwcfGuardarAceptarCondicionesRecogida contract. It has one Execute that carries a
' clsClienteDatos, an error string and a language string. The first two come back from the reply;
' sIdioma is sent only.
Option Strict On
Option Explicit On


Namespace ServRefGuardarAceptarCondicionesRecogida
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfGuardarAceptarCondicionesRecogidaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefGuardarAceptarCondicionesRecogida.IwcfGuardarAceptarCondicionesRecogida)
        Implements Cylarel.Midetec.Aplicacion.ServRefGuardarAceptarCondicionesRecogida.IwcfGuardarAceptarCondicionesRecogida
        
        ''' <summary>
        ''' Reads the only endpoint configured for this contract and throws if there is not exactly
        ''' one.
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
        
        ''' <summary>
        ''' Pairs a named endpoint configuration with an EndpointAddress object that replaces the
        ''' configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' After a successful call oClaseBAPI points at a new object built from the reply, so
        ''' references held elsewhere to the old instance no longer match it.
        ''' </summary>
        Public Function Execute(ByRef oClaseBAPI As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef MensajeErrorSAP As String, ByVal sIdioma As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefGuardarAceptarCondicionesRecogida.IwcfGuardarAceptarCondicionesRecogida.Execute
            Return MyBase.Channel.Execute(oClaseBAPI, MensajeErrorSAP, sIdioma)
        End Function
    End Class
End Namespace
