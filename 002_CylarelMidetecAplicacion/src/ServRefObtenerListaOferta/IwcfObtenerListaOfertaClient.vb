' Proxy for the IwcfObtenerListaOferta contract. Its single getlistOferta operation sends a
' call-type string and an Integer, and receives a clsOferta back through ByRef. The Integer result
' comes straight from the service.
Option Strict On
Option Explicit On


Namespace ServRefObtenerListaOferta
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "3.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class IwcfObtenerListaOfertaClient
        Inherits System.ServiceModel.ClientBase(Of Cylarel.Midetec.Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOferta)
        Implements Cylarel.Midetec.Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOferta
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Looks up the endpoint configuration with this name.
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
        ''' sTipoLlamada and iTramo are sent as given; only oOferta returns, and the caller's
        ''' reference is set to the object deserialized from the reply.
        ''' </summary>
        Public Function getlistOferta(ByVal sTipoLlamada As String, ByVal iTramo As Integer, ByRef oOferta As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsOferta) As Integer Implements Cylarel.Midetec.Aplicacion.ServRefObtenerListaOferta.IwcfObtenerListaOferta.getlistOferta
            Return MyBase.Channel.getlistOferta(sTipoLlamada, iTramo, oOferta)
        End Function
    End Class
End Namespace
