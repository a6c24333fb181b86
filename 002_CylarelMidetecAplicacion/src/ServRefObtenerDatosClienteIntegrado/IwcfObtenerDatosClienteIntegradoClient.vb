' Proxy for the IwcfObtenerDatosClienteIntegrado contract. One operation exchanges two entity
' objects and a message string with the service in a single round trip. All three are ByRef and
' are written back from the reply.
Option Strict On
Option Explicit On


Namespace ServRefObtenerDatosClienteIntegrado
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfObtenerDatosClienteIntegradoClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegrado)
        Implements Cylarel.Midetec.Aplicacion.ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegrado
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Chooses the configured endpoint with this name.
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
        
        ''' <summary>
        ''' Binding and address are supplied directly, so no configuration entry is needed for this
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' cCAV and cCD are both sent and both replaced by the reply's objects, so one call returns
        ''' data for both instead of two separate calls.
        ''' </summary>
        Public Function Execute(ByRef cCAV As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta, ByRef cCD As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos, ByRef ExportReturnMessage As String) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefObtenerDatosClienteIntegrado.IwcfObtenerDatosClienteIntegrado.Execute
            Return MyBase.Channel.Execute(cCAV, cCD, ExportReturnMessage)
        End Function
    End Class
End Namespace
